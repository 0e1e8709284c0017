Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.UltraChart.Shared.Styles
Imports BatchGridSupport.CRIAGrid
Imports Infragistics.UltraChart.Resources.Appearance

Partial Class ctlFittingCase
    Inherits ATNodeControl

#Region " Windows Form Designer generated code "

#End Region

    Private Sub cmbExperiment_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExperiment.SelectedValueChanged
        Dim cmbCurrent As ComboBox = CType(sender, ComboBox)
        Try
            'Add columns for each measurement across the selected experiment.
            Dim experimentName As String
            Dim strRoute As String
            experimentName = CStr(cmbCurrent.SelectedItem)
            strRoute = Route & ".ExperimentResults(""" & experimentName & """)"
            ' Kept ahead of the combo refill, since refilling cmbMeasurement can change its
            ' selection and so run cmbMeasurement_SelectedValueChanged for this experiment.
            Call SetMeasurementColumnsForExperiment(experimentName)
            Utils.InitialiseComboFromSet(cmbMeasurement, strRoute, ttToolTip)

        Catch excep As COMException
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strMessage)
        Catch excep As Exception
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strMessage)
        End Try
    End Sub

    Private Sub cmbMeasurement_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMeasurement.SelectedValueChanged
        Dim strCurrentMeasurement As String
        If cmbMeasurement.SelectedItem Is Nothing Then Exit Sub
        strCurrentMeasurement = cmbMeasurement.SelectedItem.ToString()
        Try
            If Not htDSAll Is Nothing Then
                If htDSAll.Count > 0 Then
                    Dim dt As DataTable
                    ' Tables returns Nothing for an unknown measurement name rather than throwing.
                    ' A missing experiment key fails here and is reported by the Catch.
                    dt = CType(htDSAll.Item(cmbExperiment.SelectedItem), DataSet).Tables(strCurrentMeasurement)

                    ' Both are set because the grid displays DataSource, while the chart code and
                    ' the min/max helpers read grdComparison.Table.
                    Me.grdComparison.Grid.DataSource = dt
                    Me.grdComparison.Table = dt

                    ' PopulateGridComparison sets HasUnitsRow, which InitialColumnTag reads, so it
                    ' must run first. The chart comes last because it reads the finished table.
                    Call PopulateGridComparison()
                    'Because grid column header text are set in PopulateGridComparison, while column tags are empty 
                    Call InitialColumnTag(strCurrentMeasurement)
                    Call PopulateChartComparison()
                End If

            End If
        Catch excep As Exception
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Initial column tag for columns in grdComparison before setting it as data source to grid.
    ''' Important!! Should be called after the grid header caption is set.
    ''' </summary>
    Private Sub InitialColumnTag(ByVal CurrentMeasurement As String)
        Dim cds As ARMDataStyle
        Dim datMapName As String
        Dim cg As UltraGridColumn
        Dim cols As Microsoft.VisualBasic.Collection

        Dim strMeasurementName As String
        Dim strResolve As String
        Dim strMeasurementID As String

        ' The column mapping names for results tables are prefixed by variables in the controlContext.
        Dim rt As Object
        Dim experimentName As String
        Dim strRoute As String
        ' The Try wraps the whole loop, so one failing column stops tagging for every column after
        ' it. A measurement with no entry in htColumns fails at the For Each.
        Try
            cols = CType(htColumns.Item(CurrentMeasurement), Collection)
            For Each cds In cols
                datMapName = cds.MappingName
                cg = Me.grdComparison.Grid.DisplayLayout.Bands(0).Columns(datMapName)
                ' DataType must be a bare System type name such as Double, because Type.GetType
                ' returns Nothing for a name it cannot find.
                cg.Tag = New ARMGridColInfo(cds.MappingName, cds.Tag, cds.Units, cds.CustomUnitRoute, _
                    Type.GetType("System." & cds.DataType), cds.AllowEdit, cds.ColumnType)
                'NOTE. This is the only thing we keep for each column in the results template that is required for the comparison grid !
                'No need to add for Index column as it is not a result template column, Index is used as an additional column in the ARM grid.
                If cds.Hidden Then
                    ' Hidden columns keep the caption set by PopulateGridComparison.
                    grdComparison.Grid.DisplayLayout.Bands(0).Columns(datMapName).Hidden = True
                Else
                    cg.Header.Caption = cds.HeaderText
                End If
                rt = cds.Units
                experimentName = CStr(cmbExperiment.SelectedItem()) 'Grid doesn't return 'INITIAL' if you don't do this!
                strRoute = Route & ".ExperimentResults(""" & experimentName & """)"
                ' Resolved on every pass, but the route depends only on the selected experiment,
                ' so every column gets the same object.
                rt = ControlContext.Resolve(strRoute)
                strMeasurementName = CurrentMeasurement
                ' Maps the displayed measurement name to the ID used in the Measurements route.
                strMeasurementID = rt.MeasurementName(strMeasurementName).value
                strResolve = strRoute & ".Measurements(""" & strMeasurementID & """)"
                ' The Time column's route stops at ExperimentResults. Every other column points at
                ' the selected measurement under it.
                If datMapName = "Time" Then
                    cg.Tag.Route = strRoute
                Else
                    cg.Tag.Route = strResolve
                End If

                If Me.grdComparison.HasUnitsRow Then
                    ' HasUnitsRow was set True by PopulateGridComparison before this runs.
                    Me.grdComparison.CreateUnitsSet(cg, 1)
                End If
            Next
        Catch excep As Exception
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Time, measured and predicted values are used in the grid and chart.
    ''' </summary>
    Private Sub PopulateGridComparison()
        Dim strMeasurementName As String
        Dim strResolve As Object
        Dim strMeasurementID As String
        Dim strExperiment As String

        ' The column mapping names for results tables are prefixed by variables in the controlContext.
        Dim strExperimentResultsRoute As String

        Try
            ' These settings are made before FinishInitialisation. AllowEdit False and copy-only
            ' multi-cell operations keep the grid read-only.
            grdComparison.ControlContext = ControlContext
            grdComparison.HasUnitsRow = True
            grdComparison.AllowEdit = False
            grdComparison.ACMSetName = ""

            ' Each row in the ARM grid represents a Index.
            ' Multiple rows represent a set of values over Time for a measured result.
            grdComparison.IndexColumnName = "I"

            grdComparison.ParentRoute = ""

            strExperiment = cmbExperiment.SelectedItem.ToString()
            strExperimentResultsRoute = Route & ".ExperimentResults(""" & strExperiment & """)"
            strResolve = ControlContext.Resolve(strExperimentResultsRoute)
            strMeasurementName = CStr(cmbMeasurement.SelectedItem)
            strMeasurementID = strResolve.MeasurementName(strMeasurementName).value
            ' Built from the measurement ID, not the displayed name.
            grdComparison.ACMIntParamName = Route & ".ExperimentResults(""" & strExperiment & """).Measurements(""" & strMeasurementID & """).NPTS"  'For Time cell mark in grid
            grdComparison.AutoValueChange = True
            grdComparison.HideIndexColumn = True
            grdComparison.AllowDeleteRow = False
            Me.grdComparison.Grid.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.Copy

            Call grdComparison.FinishInitialisation()

            ' With AutoFitStyle.None the fixed widths below are kept rather than stretched to fill
            ' the grid. Each named column must exist in the table.
            Me.grdComparison.Grid.DisplayLayout.AutoFitStyle = AutoFitStyle.None
            Me.grdComparison.Grid.DisplayLayout.Bands(0).Columns("Time").Width = 100
            Me.grdComparison.Grid.DisplayLayout.Bands(0).Columns("Measured").Width = 100
            Me.grdComparison.Grid.DisplayLayout.Bands(0).Columns("Predicted").Width = 100
            Me.grdComparison.Grid.DisplayLayout.Bands(0).Columns("% Error").Width = 100
            Me.grdComparison.Grid.DisplayLayout.Bands(0).Columns("Std. residual").Width = 100
            Me.grdComparison.Grid.DisplayLayout.Bands(0).Columns("Abs. residual").Width = 80
        Catch excep As COMException
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strMessage)
        Catch excep As Exception
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Populate grdComparison and chartComparison based on selected experiment comparison
    ''' </summary>
    Private Sub PopulateChartComparison()
        Dim MaxValue As Double
        Dim MinValue As Double
        Dim Range As Double

        'Adjust the min and max value to realise chart in a wise way!
        Dim MaxTimeValue As Double
        Dim MinTimeValue As Double
        Try
            ' Each helper shows and swallows its own errors, so a failure leaves the values at
            ' zero or partly computed and the chart is still built from them.
            Call GetMaxAndMinValue(MaxValue, MinValue)
            ' A tenth of the padded y span picks the decimal places. Example: y from 0.02 to 0.07
            ' gives Range 0.005, so labels use 0.000, or 0.00e+00 when bExponent is set.
            Range = (MaxValue - MinValue) / 10

            ' Get max and min Time values to set x-axis range
            Call GetMaxAndMinTime(MaxTimeValue, MinTimeValue)

            'Initially there is no data in the chart so just set it up
            Me.chrtComparison.ChartType = ChartType.CompositeChart

            'Clear all exist Chart Area and put new checkAr into it.
            Me.chrtComparison.CompositeChart.ChartAreas.Clear()

            'chartSim.Series.Clear() is necessary, because it resets range min/max.
            Me.chrtComparison.Series.Clear()

            'If XYSeries, XYSeriesAppearance is not added in ChartLayers, Series is still added in Charts but Layer is empty in Charts
            Me.chrtComparison.CompositeChart.ChartLayers.Clear()

            Me.chrtComparison.CompositeChart.Legends.Clear()

            '* This is a workaround to create a new checker axis for myTime, as adjusting the axes generated in Time
            ' series does not adjust the data, even when the chart bounds are adjusted
            ' Create drawing area and axis appearances
            Dim MeasuredArea As ChartArea = New ChartArea
            Dim axisX As AxisItem = New AxisItem
            Dim axisY As AxisItem = New AxisItem
            ' Call sub to set the chart area and return axis
            Call SetChartArea(MeasuredArea, axisX, axisY, MaxTimeValue, MinTimeValue, MaxValue, MinValue, Range)
            ' Create sections of chart for this and other specific Time variable

            Dim MeasuredColumnLayer As New ChartLayerAppearance
            Dim PredictedColumnLayer As New ChartLayerAppearance
            ' Call sub to set XYSeries and ChartLayerAppearance
            Call SetXYSeriesAndChartLayerAppearance(MeasuredColumnLayer, PredictedColumnLayer, MeasuredArea, axisX, axisY)

            Call SetCompositeLegend(MeasuredColumnLayer, PredictedColumnLayer)

            ' Set up chart title
            Me.chrtComparison.TitleBottom.Visible = True
            ' Row 0's Time cell is used as text inside the brackets. It is not treated as a data
            ' row.
            Me.chrtComparison.TitleBottom.Text = "Time (" & grdComparison.Table.Rows(0).Item("Time") & ")"
            Me.chrtComparison.TitleBottom.HorizontalAlign = StringAlignment.Center

            ' These bands mirror the y-axis label formats in SetChartArea, so change both
            ' together. The 0.001 and 0.01 exponent bands share one format.
            If bExponent Then
                If Range < 0.0001 Then
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.000e+00>"
                ElseIf Range < 0.001 Then
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.00e+00>"
                ElseIf Range < 0.01 Then
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.00e+00>"
                Else
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.0e+00>"
                End If
                ' Cleared only here, after SetChartArea has used it. Clearing it any earlier would
                ' drop the exponent format from the y-axis labels.
                bExponent = False
            Else
                If Range < 0.0001 Then
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.00000>"
                ElseIf Range < 0.001 Then
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.0000>"
                ElseIf Range < 0.01 Then
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.000>"
                Else
                    chrtComparison.Tooltips.FormatString = "<DATA_VALUE:0.00>"
                End If
            End If

        Catch excep As COMException
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strMessage)
        Catch excep As Exception
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Get the max and min value for y axis from grdcomparison
    ''' </summary>
    ''' <param name="MaxValue"></param>
    ''' <param name="MinValue"></param>
    ''' <remarks></remarks>
    Private Sub GetMaxAndMinValue(ByRef MaxValue As Double, ByRef MinValue As Double)
        Dim MvalueTemp As Object
        Dim PvalueTemp As Object
        Dim IncreaseStep As Double
        Dim RowCountNum As Integer
        Try
            ' Row 0 is read elsewhere as label text, so the scan starts at row 1. With fewer than
            ' two rows this throws, and the error is shown and swallowed.
            MaxValue = grdComparison.Table.Rows(1).Item("Measured")
            MinValue = grdComparison.Table.Rows(1).Item("Measured")
            ' Only the first measured value decides exponent format.
            If MaxValue < 0.1 Then
                bExponent = True
            End If
            With grdComparison.Table
                For RowCountNum = 1 To .Rows.Count - 1
                    MvalueTemp = .Rows(RowCountNum).Item("Measured")
                    If MvalueTemp IsNot System.DBNull.Value Then
                        ' ElseIf is enough here, because a value above the current max cannot also
                        ' be below the current min. DBNull cells in either column are skipped.
                        If MvalueTemp > MaxValue Then
                            MaxValue = MvalueTemp
                        ElseIf MvalueTemp < MinValue Then
                            MinValue = MvalueTemp
                        End If
                    End If
                    PvalueTemp = .Rows(RowCountNum).Item("Predicted")
                    If PvalueTemp IsNot System.DBNull.Value Then
                        If PvalueTemp > MaxValue Then
                            MaxValue = PvalueTemp
                        ElseIf PvalueTemp < MinValue Then
                            MinValue = PvalueTemp
                        End If
                    End If

                Next

                ' Need to adjust max and min value to exp the range a little bit to make it realise wisely.
                IncreaseStep = (MaxValue - MinValue) / (.Rows.Count - 1)
                ' Rows.Count - 1 is the number of data rows, since row 0 is not data. Example: 11
                ' rows with values 2 to 12 give a step of 1, so the y axis spans 0 to 14. Unlike
                ' time, the minimum is not clamped and may go negative.
                MaxValue = MaxValue + 2 * IncreaseStep
                MinValue = MinValue - 2 * IncreaseStep
            End With
        Catch excep As COMException
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strMessage)
        Catch excep As Exception
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strMessage)
        End Try
    End Sub

    ''' <summary>
    ''' This function is designed to get the max and min Time values to set x-axis range.
    ''' </summary>
    ''' <param name="MaxTime"></param>
    ''' <param name="MinTime"></param>
    Private Sub GetMaxAndMinTime(ByRef MaxTime As Double, ByRef MinTime As Double)
        Try
            Dim iNumRows As Integer
            Dim IncreaseStep As Double
            ' Taking row 1 as the earliest time and the last row as the latest requires Time to
            ' ascend down the table.
            MinTime = grdComparison.Table.Rows(1).Item("Time")
            iNumRows = grdComparison.Table.Rows.Count
            MaxTime = grdComparison.Table.Rows(iNumRows - 1).Item("Time")
            ' Example: times 1 to 10 over 11 rows give a step of 0.9, so the axis spans 0 (clamped
            ' from -0.8) to 11.8. With only one data row the step is 0 and the range collapses to
            ' a single time.
            IncreaseStep = (MaxTime - MinTime) / (iNumRows - 1)
            MaxTime = MaxTime + 2 * IncreaseStep
            ' The time axis never starts below zero. The value axis has no such clamp.
            MinTime = Math.Max(MinTime - 2 * IncreaseStep, 0)
        Catch excep As COMException
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & strMessage)
        Catch excep As Exception
            Dim strMessage As String
            strMessage = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Set chart area
    ''' </summary>
    ''' <param name="MeasuredArea"></param>
    ''' <param name="axisX"></param>
    ''' <param name="axisY"></param>
    ''' <param name="MaxTime"></param>
    ''' <param name="MinTime"></param>
    ''' <param name="MaxValue"></param>
    ''' <param name="MinValue"></param>
    ''' <remarks></remarks>
    Private Sub SetChartArea(ByRef MeasuredArea As ChartArea, ByRef axisX As AxisItem, ByRef axisY As AxisItem, _
    ByVal MaxTime As Double, ByVal MinTime As Double, ByVal MaxValue As Double, ByVal MinValue As Double, ByVal Range As Double)
        ' add area to the chart
        Me.chrtComparison.CompositeChart.ChartAreas.Add(MeasuredArea)

        ' Set up x Axis (Time axis)
        axisX.OrientationType = AxisNumber.X_Axis
        axisX.DataType = AxisDataType.Numeric
        axisX.SetLabelAxisType = Infragistics.UltraChart.Core.Layers.SetLabelAxisType.GroupBySeries
        ' X labels always use two decimals, whatever the time scale.
        axisX.Labels.ItemFormatString = "<DATA_VALUE:0.00>"
        axisX.Labels.Orientation = TextOrientation.VerticalRightFacing
        axisX.RangeType = AxisRangeType.Custom
        ' The following is required due to inconsistent setting of range 
        ' using auto-scale (axis range or bounds of chart are not adjusted)
        axisX.RangeMax = MaxTime
        axisX.RangeMin = MinTime
        axisX.Extent = 40


        axisY.OrientationType = AxisNumber.Y_Axis
        axisY.DataType = AxisDataType.Numeric
        axisY.SetLabelAxisType = Infragistics.UltraChart.Core.Layers.SetLabelAxisType.GroupBySeries
        ' Same bands as the tooltip format in PopulateChartComparison. bExponent is still set at
        ' this point because it is cleared only after the tooltips.
        If bExponent Then
            If Range < 0.0001 Then
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.000e+00>"
            ElseIf Range < 0.001 Then
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.00e+00>"
            ElseIf Range < 0.01 Then
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.00e+00>"
            Else
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.0e+00>"
            End If
        Else
            If Range < 0.0001 Then
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.00000>"
            ElseIf Range < 0.001 Then
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.0000>"
            ElseIf Range < 0.01 Then
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.000>"
            Else
                axisY.Labels.ItemFormatString = "<DATA_VALUE:0.00>"
            End If
        End If
        axisY.RangeType = AxisRangeType.Custom
        axisY.RangeMax = MaxValue
        axisY.RangeMin = MinValue

        ' Create an invisible axis to support indentation
        Dim axisZ As New AxisItem
        ' The X2 axis stays visible with hidden labels, so its extent and far margin reserve space
        ' on the chart.
        axisZ.OrientationType = AxisNumber.X2_Axis
        axisZ.Extent = 35
        axisZ.Margin.Far.Value = 100.0
        axisZ.Visible = True
        axisZ.Labels.Visible = False

        ' Add axes to area
        MeasuredArea.Axes.Add(axisX)
        MeasuredArea.Axes.Add(axisY)
        MeasuredArea.Axes.Add(axisZ)
    End Sub

    ''' <summary>
    ''' Set XYSeries and ChartLayerAppearance
    ''' </summary>
    ''' <param name="MeasuredColumnLayer">An ChartLayerAppearance</param>
    ''' <param name="PredictedColumnLayer">An ChartLayerAppearance</param>
    ''' <param name="MeasuredArea">An ChartArea</param>
    ''' <param name="axisX">An AxisItem</param>
    ''' <param name="axisY">An AxisItem</param>
    ''' <remarks></remarks>
    Private Sub SetXYSeriesAndChartLayerAppearance(ByRef MeasuredColumnLayer As ChartLayerAppearance, ByRef PredictedColumnLayer As ChartLayerAppearance, _
    ByVal MeasuredArea As ChartArea, ByVal axisX As AxisItem, ByVal axisY As AxisItem)
        ' Create columns for experimental data.
        Dim axisS As New XYSeries

        Dim seriesStr As String
        seriesStr = ""
        If grdComparison.Table.Rows(0).Item("Measured") IsNot System.DBNull.Value Then
            ' Row 0's Measured cell becomes the bracketed suffix of the legend label. A DBNull
            ' leaves the suffix off.
            seriesStr = "(" & grdComparison.Table.Rows(0).Item("Measured") & ")"
        End If
        axisS.Label = "Measured " & cmbMeasurement.SelectedItem & seriesStr
        axisS.Data.DataSource = grdComparison.Table
        axisS.Data.ValueXColumn = "Time"
        axisS.Data.ValueYColumn = "Measured"

        ' Each series is added to both chrtComparison.Series and its layer, which is why both
        ' collections are cleared at the start of PopulateChartComparison.
        Me.chrtComparison.Series.Add(axisS)
        MeasuredColumnLayer.ChartType = ChartType.ScatterChart
        ' Specify which area and axes the layer uses to plot
        MeasuredColumnLayer.ChartArea = MeasuredArea
        MeasuredColumnLayer.AxisX = axisX
        MeasuredColumnLayer.AxisY = axisY
        MeasuredColumnLayer.Series.Add(axisS)
        ' Layer allowing columns for experimental result to be added to chart
        Me.chrtComparison.CompositeChart.ChartLayers.Add(MeasuredColumnLayer)

        ' Create line for predicted values.
        Dim axisP As New XYSeries
        seriesStr = ""
        If grdComparison.Table.Rows(0).Item("Predicted") IsNot System.DBNull.Value Then
            seriesStr = " (" & grdComparison.Table.Rows(0).Item("Predicted") & ")"
        End If
        axisP.Label = "Predicted " & cmbMeasurement.SelectedItem & seriesStr
        axisP.Data.DataSource = grdComparison.Table
        axisP.Data.ValueXColumn = "Time"
        axisP.Data.ValueYColumn = "Predicted"
        axisP.PEs.Add(New PaintElement(Color.Blue))
        Me.chrtComparison.Series.Add(axisP)
        PredictedColumnLayer.ChartType = ChartType.ScatterChart
        ' Specify which area and axes the layer uses to plot
        PredictedColumnLayer.ChartArea = MeasuredArea
        PredictedColumnLayer.AxisX = axisX
        PredictedColumnLayer.AxisY = axisY
        PredictedColumnLayer.Series.Add(axisP)
        ' Change to line chart and set roundness of curve
        CType(PredictedColumnLayer.ChartTypeAppearance, ScatterChartAppearance).ConnectWithLines = True
        ' Near-zero tension keeps the segments between predicted points almost straight.
        CType(PredictedColumnLayer.ChartTypeAppearance, ScatterChartAppearance).LineAppearance.SplineTension = 0.01F
        CType(PredictedColumnLayer.ChartTypeAppearance, ScatterChartAppearance).Icon = SymbolIcon.Cross
        ' Layer allowing line for predicted values Time to be added to chart
        Me.chrtComparison.CompositeChart.ChartLayers.Add(PredictedColumnLayer)
    End Sub

    ''' <summary>
    ''' Set layer in a composite legend
    ''' </summary>
    ''' <param name="MeasuredColumnLayer">An ChartLayerAppearance</param>
    ''' <param name="PredictedColumnLayer">An ChartLayerAppearance</param>
    ''' <remarks></remarks>
    Private Sub SetCompositeLegend(ByVal MeasuredColumnLayer As ChartLayerAppearance, ByVal PredictedColumnLayer As ChartLayerAppearance)
        ' Add composite legend to chart
        Dim ry As CompositeLegend
        ry = New CompositeLegend
        ' Both layers share one legend, so the measured and predicted series are listed together.
        ry.ChartLayers.Add(MeasuredColumnLayer)
        ry.ChartLayers.Add(PredictedColumnLayer)
        ' put it in the top left corner with constant pixel sizes
        ry.Bounds = New System.Drawing.Rectangle(60, 0, 40, 12)
        ry.BoundsMeasureType = Infragistics.UltraChart.Shared.Styles.MeasureType.Pixels
        ' give it a rounded-rectangle border and a gradient background
        ry.PE.ElementType = PaintElementType.Gradient
        ry.PE.FillGradientStyle = GradientStyle.ForwardDiagonal
        ry.PE.Fill = Color.CornflowerBlue
        ry.PE.FillStopColor = Color.Transparent
        ry.Border.CornerRadius = 10
        ry.Border.Thickness = 0
        Me.chrtComparison.CompositeChart.Legends.Add(ry)
    End Sub


End Class
