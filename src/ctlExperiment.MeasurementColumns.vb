' Builds and fills the measurement grid of an experiment. InitialDataStyle turns measurement type
' names into column styles, and CreateTableColumns turns those styles into columns of mTable and
' the grid bound to it, attaching an ARMGridColInfo to each grid column's Tag.
' PopulateMeasurementColumnInf fills one column from the model: the "Time" column must be filled
' first, because it creates the six label rows and one row per time point, and other columns find
' their rows by matching the time. The shared row layout is: rows 0–5 hold Measurement, Component,
' Phase, Feed/Product, Units and Standard Error, and data starts at row 6.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Collections.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Collections.ObjectModel
Imports System.Linq

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

#Region "Methods"
    ''' <summary>
    ''' Creates one ARMDataStyle per dictionary entry and adds it to columns, keyed by the entry's
    ''' key; the entry's value, lower-cased, chooses the header, tag and flags. The dictionary keys
    ''' are unique and come in sorted order, so no two styles from one call share a key.
    ''' </summary>
    Private Sub InitialDataStyle(ByVal htBeforeAndAfter As SortedDictionary(Of String, String), ByVal columns As Collection)
        Dim bIsValueList As Boolean, bIsEditable As Boolean
        Dim dataStyle As ARMDataStyle

        Dim HeaderText As String = ""
        Dim bHasUnits As Boolean = False
        Dim bHasComponent As Boolean = False
        Dim bHasPhase As Boolean = False
        Dim bHasStream As Boolean = False
        Dim sTag As String = ""

        If htBeforeAndAfter.Count > 0 Then
            For Each sKey As String In htBeforeAndAfter.Keys
                ' Matching is case-insensitive, so "Mole Fraction" and "mole fraction" choose the
                ' same case.
                Dim theText As String = htBeforeAndAfter(sKey).ToString.ToLower

                Select Case theText
                    Case "duty"
                        HeaderText = "Duty"
                        sTag = "DutyValues"
                        bIsEditable = False
                        bHasComponent = False
                        bHasPhase = False
                        bHasStream = False
                        bIsValueList = True
                        bHasUnits = True
                    Case "temperature"
                        HeaderText = "Temperature"
                        sTag = "TemperatureValues"
                        bIsEditable = False
                        bHasComponent = False
                        bHasPhase = False
                        bHasStream = False
                        bIsValueList = True
                        bHasUnits = True
                    Case "pressure"
                        HeaderText = "Pressure"
                        sTag = "PressureValues"
                        bIsEditable = False
                        bHasComponent = False
                        bHasPhase = False
                        bHasStream = False
                        bIsValueList = True
                        bHasUnits = True
                    ' The fraction types are the only ones without a value list; like holdups and
                    ' concentrations, they carry component and phase, while the three flow types
                    ' carry a stream and no units.
                    Case "mole fraction"
                        HeaderText = "Mole fraction"
                        sTag = "MoleFracValues"
                        bIsEditable = False
                        bHasComponent = True
                        bHasPhase = True
                        bHasStream = False
                        bIsValueList = False
                        bHasUnits = True
                    Case "mass fraction"
                        HeaderText = "Mass fraction"
                        sTag = "MassFracValues"
                        bIsEditable = False
                        bHasComponent = True
                        bHasPhase = True
                        bHasStream = False
                        bIsValueList = False
                        bHasUnits = True
                    Case "molar holdup"
                        HeaderText = "Molar holdup"
                        sTag = "MolarHoldupValues"
                        bIsEditable = False
                        bHasComponent = True
                        bHasPhase = True
                        bHasStream = False
                        bIsValueList = True
                        bHasUnits = True
                    Case "mass holdup"
                        HeaderText = "Mass holdup"
                        sTag = "MassHoldupValues"
                        bIsEditable = False
                        bHasComponent = True
                        bHasPhase = True
                        bHasStream = False
                        bIsValueList = True
                        bHasUnits = True
                    Case "molar concentration"
                        HeaderText = "Molar concentration"
                        sTag = "MolarConcValues"
                        bIsEditable = False
                        bHasComponent = True
                        bHasPhase = True
                        bHasStream = False
                        bIsValueList = True
                        bHasUnits = True
                    Case "mass concentration"
                        HeaderText = "Mass concentration"
                        sTag = "MassConcValues"
                        bIsEditable = False
                        bHasComponent = True
                        bHasPhase = True
                        bHasStream = False
                        bIsValueList = True
                        bHasUnits = True
                    Case "mass flow"
                        HeaderText = "Mass flow"
                        sTag = "MassFlowValues"
                        bIsEditable = False
                        bHasComponent = False
                        bHasPhase = False
                        bHasStream = True
                        bIsValueList = True
                        bHasUnits = False
                    Case "volume flow"
                        HeaderText = "Volume flow"
                        sTag = "VolumeFlowValues"
                        bIsEditable = False
                        bHasComponent = False
                        bHasPhase = False
                        bHasStream = True
                        bIsValueList = True
                        bHasUnits = False
                    Case "mole flow"
                        HeaderText = "Mole flow"
                        sTag = "MoleFlowValues"
                        bIsEditable = False
                        bHasComponent = False
                        bHasPhase = False
                        bHasStream = True
                        bIsValueList = True
                        bHasUnits = False
                End Select

                dataStyle = New ARMDataStyle(sKey, "Object", "0.0", HeaderText, "Number", "######0.#######", bIsEditable, bIsValueList, sTag, "", bHasUnits, bHasComponent, bHasPhase, bHasStream)

                ' The style is keyed by sKey, so CreateTableColumns and the grid use that key as
                ' the column name.
                columns.Add(dataStyle, key:=sKey)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Every style must have a grid column with the same name once its DataColumn exists, which
    ''' holds while the grid is bound to mTable. A column already in mTable is not re-added, but its
    ''' grid Tag and caption are set again.
    ''' </summary>
    Private Sub CreateTableColumns(ByVal columns As Collection)
        Dim dataStyle As ARMDataStyle

        For Each dataStyle In columns
            Dim colName As String = dataStyle.MappingName

            If Not mTable.Columns.Contains(colName) Then
                Dim sKey As System.Data.DataColumn = New System.Data.DataColumn(colName)

                ' The type name is built as "System." plus the style's DataType, so that value
                ' must be a simple System type name such as "Double" or "Object".
                sKey.DataType = System.Type.GetType("System." & dataStyle.DataType)
                sKey.Caption = dataStyle.HeaderText

                mTable.Columns.Add(sKey)
            End If

            Dim col As UltraGridColumn = grdMeasurements.DisplayLayout.Bands(0).Columns(colName)

            ' The Tag carries the route-related settings that later fills read back through
            ' CType(col.Tag, ARMGridColInfo).
            col.Tag = New ARMGridColInfo(dataStyle.MappingName, dataStyle.Tag, dataStyle.Component, dataStyle.Phase,
                                         dataStyle.Stream, dataStyle.Units, dataStyle.StandardError, dataStyle.CustomUnitRoute,
                                         System.Type.GetType("System." & dataStyle.DataType))

            If dataStyle.Hidden Then
                grdMeasurements.DisplayLayout.Bands(0).Columns(colName).Hidden = True
            Else
                col.Header.Caption = dataStyle.HeaderText
            End If
        Next
        ' Columns added to the table come after the placeholder: it is moved back to the last
        ' visible position, where a pick in its header adds the next measurement.
        grdMeasurements.DisplayLayout.Bands(0).Columns("New measurement").Header.VisiblePosition = mTable.Columns.Count - 1
    End Sub

    ''' <summary>
    ''' When mTable has no column by that name, the indexer returns Nothing and the table is left
    ''' unchanged.
    ''' </summary>
    Private Sub SetPrimaryKey(ByVal keyName As String)
        Dim pKey(1) As System.Data.DataColumn

        Dim sKey As System.Data.DataColumn = mTable.Columns(keyName)

        If Not sKey Is Nothing Then
            pKey(0) = sKey

            mTable.PrimaryKey = pKey

            mTable.Columns(keyName).AutoIncrement = True
        End If
    End Sub

    ''' <summary>
    ''' Fills column key from the model object at theRoute. It sets bIsInitialising on entry and
    ''' clears it on the normal end of the non-Time path. Any exception is reported in a message box
    ''' and not rethrown.
    ''' </summary>
    Private Sub PopulateMeasurementColumnInf(ByVal key As String, ByVal theRoute As String, ByVal grd As UltraGrid)
        Dim lCount2 As Integer
        Dim j As Integer
        Dim objMeas As Object
        Dim value As Double
        Dim tRoute As String = String.Empty

        Dim col As UltraGridColumn
        Dim Info As ARMGridColInfo
        Dim Units_Set As String = String.Empty
        Dim ToolTip As String = String.Empty
        Dim row As DataRow
        Dim rows() As DataRow

        bIsInitialising = True

        Try
            ' Npts is the number of time points the model holds for this measurement.
            Dim iCount As Integer = ControlContext.resolve(theRoute & ".Npts").value

            ' The Time column builds the row layout itself: six label rows, then one row per
            ' point, all from the experiment's own Route.
            If key = "Time" Then
                AddFirstColumnData()

                If iCount > 0 Then
                    For i As Integer = 1 To iCount
                        row = mTable.NewRow()
                        Dim object1 As Object = ControlContext.resolve(Route & ".Times(" & i & ")")
                        ' Times are rounded to 5 decimals in Tunit, so that other columns can
                        ' match them exactly; for example, 1.234567 is stored as 1.23457.
                        row("Time") = Math.Round(Convert.ToDouble(object1.value(Tunit)), 5)
                        mTable.Rows.Add(row)
                    Next
                End If

                col = grd.DisplayLayout.Bands(0).Columns(key)
                Info = CType(col.Tag, ARMGridColInfo)

                Info.Route = theRoute

                CreateUnitsSet(Info)

                ' Index 4 is the "Units" label row added by AddFirstColumnData.
                row = mTable.Rows.Item(4)

                If Info.HasUnits Then
                    row(key) = Tunit
                Else
                    row(key) = Nothing
                End If

                ' The Time column needs no value lists or default values, so the method returns
                ' here.
                Exit Sub
            End If

            lCount2 = ControlContext.resolve(theRoute & ".Npts").value

            col = grd.DisplayLayout.Bands(0).Columns(key)
            Info = CType(col.Tag, ARMGridColInfo)

            Info.Route = theRoute

            If lCount2 > 0 Then
                For j = 1 To lCount2
                    ' Times are read in Tunit here, the same units used to fill the Time rows.
                    objMeas = ControlContext.resolve(theRoute & ".Times(" & j & ")").value(Tunit)

                    ' The filter uses the same Tunit and 5-decimal rounding as the Time rows. A
                    ' point whose time has no matching row is skipped, and only the first match is
                    ' written.
                    rows = mTable.Select("Time='" & Math.Round(Convert.ToDouble(objMeas), 5) & "'")

                    If rows.Length > 0 Then
                        row = rows(0)
                        row.BeginEdit()

                        tRoute = Info.Route & "(" & j & ")"
                        objMeas = ControlContext.resolve(tRoute)

                        ' Each point is read in its own current units, so the stored number is in
                        ' whatever unit the model reports for that point.
                        Units_Set = CType(objMeas.units("CurrentUnits"), String)

                        value = Utilities.FormatValue(CType(objMeas.value(Units_Set), Double))

                        row(key) = value
                        row.EndEdit()
                    End If
                Next j
            End If

            ' Value lists and default cells are built after the data, using the fixed label rows:
            ' 1 component, 2 phase, 3 stream, 4 units, 5 standard error.
            CreateMeasurementSet(Info)
            GrayOutExcludedColumns(col, theRoute, key)

            col = grd.DisplayLayout.Bands(0).Columns(key)
            Info = CType(col.Tag, ARMGridColInfo)
            ' Info is read back from the Tag, since the calls above may have changed the column.
            If Info IsNot Nothing AndAlso Info.HasComponent Then
                CreateComponentSet(col)

                PopulateDefaultValue(1, col.Index, theRoute & ".ComponentID")
            End If
            If Info IsNot Nothing Then
                If Info.HasPhase Then
                    CreatePhaseSet(col)

                    PopulateDefaultValue(2, col.Index, theRoute & ".Phase")
                Else
                    ' ToolTip is never given text in this method, so each else branch sets the
                    ' column's tooltip to an empty string.
                    If Info.Route = "" Then ToolTip = ""

                    Info.ToolTip = ToolTip
                End If
            End If

            If Info IsNot Nothing Then
                If Info.HasStream Then
                    CreateStreamIDSet(col)

                    PopulateDefaultValue(3, col.Index, theRoute & ".StreamID")
                Else
                    If Info.Route = "" Then ToolTip = ""

                    Info.ToolTip = ToolTip
                End If
            End If

            If Info IsNot Nothing Then
                If Info.HasUnits Then
                    CreateUnitsSet(Info)

                    If lCount2 > 0 Then
                        ' The default unit is taken from the first point, so the Units cell is set
                        ' only when the measurement has at least one point.
                        PopulateDefaultUnitValue(4, col.Index, Info.Route & "(1)")
                    End If
                Else
                    If Info.Route = "" Then ToolTip = ""

                    Info.ToolTip = ToolTip
                End If
            End If

            If Info IsNot Nothing Then
                If Info.HasStandardError Then
                    PopulateDefaultValue(5, col.Index, theRoute & ".Standard_error")
                Else
                    If Info.Route = "" Then ToolTip = ""

                    Info.ToolTip = ToolTip
                End If
            End If

            bIsInitialising = False
        Catch exn As NullReferenceException
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & exn.Message & vbNewLine & exn.Source & vbNewLine & exn.StackTrace)
        Catch comExn As System.Runtime.InteropServices.COMException
            Utils.ABMMsgBox("COM exception: " & vbNewLine & comExn.Message & vbNewLine &
                            comExn.Source & vbNewLine & comExn.StackTrace)
        Catch exn As Exception
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & exn.Message & vbNewLine & exn.Source & vbNewLine & exn.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Grid row i maps to time point i - 5, so row 6 is point 1. Each excluded point's row is
    ''' selected, and its rounded time is recorded once in arrRowSel.
    ''' </summary>
    Private Sub GrayOutExcludedRows()
        Dim i As Integer
        Dim stime As Double

        For i = 6 To grdMeasurements.Rows.Count - 1
            If ControlContext.resolve(Route & ".ExcludeFromExperiment(" & i - 5 & ")").value = True Then
                grdMeasurements.Rows(i).Selected = True
                ' The time is rounded as in the Time column, so arrRowSel holds the same values as
                ' the Time cells.
                stime = Math.Round(Convert.ToDouble(oExperiment.Times(i - 5).value(Tunit)), 5)
                If arrRowSel.Contains(stime) = False Then
                    arrRowSel.Add(stime)
                End If
            End If
        Next

        ' Every row selected in the grid is dyed here, including rows selected before this call.
        For Each row1 As UltraGridRow In grdMeasurements.Selected.Rows
            DyeExcludeRow(row1)
        Next row1
    End Sub

    ''' <summary>
    ''' Checks the measurement-level flag, not per-point flags. If it is set, the column is dyed and
    ''' its key is added to arrColumnSel.
    ''' </summary>
    Private Sub GrayOutExcludedColumns(ByVal grdCol As UltraGridColumn, ByVal theRoute As String, ByVal key As String)
        If ControlContext.resolve(theRoute & ".ExcludeFromExperiment").value = True Then
            DyeExcludeColumn(grdCol)
            arrColumnSel.Add(key)
        End If
    End Sub

    ''' <summary>
    ''' Adds the six label rows in a fixed order. Other methods index them by position, so the order
    ''' must not change, and they must be added before any time rows.
    ''' </summary>
    Private Sub AddFirstColumnData()
        Dim row = mTable.NewRow()
        row("Measurement") = "Measurement"
        mTable.Rows.Add(row)

        row = mTable.NewRow()
        row("Measurement") = "Component"
        mTable.Rows.Add(row)

        row = mTable.NewRow()
        row("Measurement") = "Phase"
        mTable.Rows.Add(row)

        row = mTable.NewRow()
        row("Measurement") = "Feed/Product"
        mTable.Rows.Add(row)

        row = mTable.NewRow()
        row("Measurement") = "Units"
        mTable.Rows.Add(row)

        row = mTable.NewRow()
        row("Measurement") = "Standard Error"
        mTable.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Rewrites the label texts in place and puts "Time" in the Time cell of row 0. It needs at
    ''' least six rows, so AddFirstColumnData must have run first.
    ''' </summary>
    Private Sub UpdateFirstSecColumnData()
        mTable.Rows(0)("Measurement") = "Measurement"
        mTable.Rows(1)("Measurement") = "Component"
        mTable.Rows(2)("Measurement") = "Phase"
        mTable.Rows(3)("Measurement") = "Feed/Product"
        mTable.Rows(4)("Measurement") = "Units"
        mTable.Rows(5)("Measurement") = "Standard Error"
        mTable.Rows(0)("Time") = "Time"
    End Sub

    ''' <summary>
    ''' Fills the "Units" value list of column ud.Name with the valid units of Route &amp; "." &amp;
    ''' ud.Tag, skipping blanks. When originalValue is given, a unit equal to it apart from spaces
    ''' and case replaces it with the model's spelling; for example, "deg c" becomes "Deg C". bMatch
    ''' is set to True on a match but is never set to False here.
    ''' </summary>
    Private Sub CreateUnitsSet(ByVal ud As ARMGridColInfo, Optional ByRef originalValue As String = "", Optional ByRef bMatch As Boolean = False)
        Try
            Dim objMeas As Object = ControlContext.resolve(Route & "." & ud.Tag).ValidValues("Units")
            ' The 4 given here is the same index as the Units label row.
            Dim vlCollection As Infragistics.Win.ValueList = CreateValueList(ud.Name, "Units", 4)

            If objMeas IsNot Nothing Then
                For Each val As String In objMeas
                    If val <> "" Then
                        If originalValue <> "" Then
                            ' Matching continues after a hit, so when two entries both match,
                            ' originalValue ends as the last one.
                            If val.Replace(" ", "").ToString.ToLower = originalValue.Replace(" ", "").ToString.ToLower Then
                                originalValue = val
                                bMatch = True
                            End If
                        End If
                        vlCollection.ValueListItems.Add(val, val)
                    End If
                Next
            End If
        Catch comExn As System.Runtime.InteropServices.COMException
            Dim msg As String = comExn.Message & vbNewLine & comExn.Source & vbNewLine & comExn.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
        Catch exn As Exception
            Dim msg As String = exn.Message & vbNewLine & exn.Source & vbNewLine & exn.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
        End Try
    End Sub

    ''' <summary>
    ''' Measurement types come from the experiment's Route, not from the column's route, so every
    ''' column gets the same list.
    ''' </summary>
    Private Sub CreateMeasurementSet(ByVal ud As ARMGridColInfo)
        Dim vlCollection As Infragistics.Win.ValueList
        Dim objMeas As Object
        Dim originalMsmmtType As String = String.Empty

        Try
            objMeas = ControlContext.resolve(Route & ".MeasurementType").ValidValues

            ' The 0 given here is the same index as the Measurement label row.
            vlCollection = CreateValueList(ud.Name, "Measurements", 0)

            If objMeas IsNot Nothing Then
                PopulateValueListItems(objMeas, vlCollection)
            End If
        Catch comExn As System.Runtime.InteropServices.COMException
            Dim msg As String = comExn.Message & vbNewLine & comExn.Source & vbNewLine & comExn.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
        Catch exn As Exception
            Dim msg As String = exn.Message & vbNewLine & exn.Source & vbNewLine & exn.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the overload above, but takes the column name directly, for callers that have no
    ''' ARMGridColInfo.
    ''' </summary>
    Private Sub CreateMeasurementSet(ByVal colName As String)
        Dim vlCollection As Infragistics.Win.ValueList
        Dim objMeas As Object

        Try
            objMeas = ControlContext.resolve(Route & ".MeasurementType").ValidValues

            vlCollection = CreateValueList(colName, "Measurements", 0)

            If objMeas IsNot Nothing Then
                PopulateValueListItems(objMeas, vlCollection)
            End If
        Catch comExn As System.Runtime.InteropServices.COMException
            Dim msg As String = comExn.Message & vbNewLine & comExn.Source & vbNewLine & comExn.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbNewLine & msg)
        Catch exn As Exception
            Dim msg As String = exn.Message & vbNewLine & exn.Source & vbNewLine & exn.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & msg)
        End Try
    End Sub

#End Region
End Class
