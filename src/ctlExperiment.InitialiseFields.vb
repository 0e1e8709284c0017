Option Strict Off
Option Explicit On 

Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid


Partial Friend Class ctlExperiment
	Inherits ATNodeControl
	

    Public Overrides Sub InitialiseFields()
        If ControlContext Is Nothing OrElse Not IsEnabled Then Return

        Me.isInitialising = True

        Try
            MyBase.InitialiseFields()

            InitialiseDescriptionSection()

            'Reactor part initialisation
            InitialReactorPart()

            ' The time units are read from the experiment's TimeValue in its current units, after
            ' the reactor section has been set up.
            oExperiment = ControlContext.Resolve(Route)
            Tunit = oExperiment.TimeValue.units("CurrentUnits")

            'Measurement Part intialization
            arrColumnSel = New List(Of String)
            arrRowSel = New List(Of Double)
            InitialMeasurementsPart()

            PopulateDosesTable()

            RemoveHandler Me.PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            AddHandler Me.PageValidChanged, AddressOf MyBase.PageValidChangedHandler

        Catch ex As Exception
            Dim strError As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + strError)
        End Try

        ' These run after the Try, so isInitialising is reset and the Valid flag is refreshed even
        ' when a step above failed.
        bExperimentChanged = False
        Me.Validate() 'update Valid flag on this page
        Me.isInitialising = False

    End Sub

    Private Sub InitialiseDescriptionSection()
        Dim sRoute As String

        'this control manages the section of the experiment object defining the root node of the experiment under the current route
        sRoute = Route
        Utils.InitialiseTextString(Me.txtExpDescription, sRoute, Me.ttToolTip)
    End Sub

    Private Sub InitialReactorPart()
        Dim sRoute As String

        'this control manages the section of the experiment object defining the initial contents of the reactor
        sRoute = Route & ".Reactor"
        Utils.InitialiseText(txtReactorT, sRoute, Me.ttToolTip)
        Utils.InitialiseUnitsCombo(cboReactorTUnits, sRoute)
        Utils.InitialiseText(txtReactorPressure, sRoute, Me.ttToolTip)
        Utils.InitialiseUnitsCombo(cboReactorPressureUnits, sRoute)

        'If Mt is mass, set the tag to "Mm"
        'If Mt is mole, set the tag to "M"
        Utils.InitialiseCombo(cboReactorChargeBasis, sRoute, Me.ttToolTip)
        ' The tag selects the mass (Mm) or mole (M) total. It must be set before InitialiseText
        ' below binds the text box and its units combo. Any other basis text leaves the previous
        ' tag in place.
        If cboReactorChargeBasis.Text = "Mass" Then
            txtReactorMmTotMTot.Tag = "Mm"
            cboReactorMmTotMTotUnits.Tag = "Mm"
        ElseIf cboReactorChargeBasis.Text = "Mole" Then
            txtReactorMmTotMTot.Tag = "M"
            cboReactorMmTotMTotUnits.Tag = "M"
        End If

        Utils.InitialiseText(txtReactorMmTotMTot, sRoute, Me.ttToolTip)
        Utils.InitialiseUnitsCombo(cboReactorMmTotMTotUnits, sRoute)

        Call PopulateReactorCompositionTable()
        Utils.InitialiseCombo(cmbReactorCompChargeBasis, sRoute, Me.ttToolTip)
    End Sub

    Private Sub InitialMeasurementsPart()
        Call PreparePopulateMeasurementsTable()
        Call PopulateMeasurementsTable()


    End Sub


    ''' <summary>
    ''' True means the charged composition may be used, False means it sums to (almost) zero in a
    ''' fitting run.
    ''' </summary>
    Private Function CheckZeroComposition() As Boolean

        Dim Pattern As String
        Dim VarMassBasis As String
        Dim total As Double
        Dim comp As String
        Dim SeparationType, expression, rValue As String

        VarMassBasis = ControlContext.InitialCond.value
        SeparationType = ControlContext.ABSRunMode.value

        Dim oColumnVar As Object
        Dim oCompParam As Object

        oColumnVar = ControlContext.Resolve(Route)
        rValue = oColumnVar.Reactor.CompChargeBasis.value

        ' Each charge basis reads a different per-component property. The values are summed as
        ' they are, in whichever units that basis uses.
        Select Case rValue
            Case "Mole fraction"
                Pattern = "Reactor.ZR(""{0}"")"
            Case "Mass fraction"
                Pattern = "Reactor.ZmR(""{0}"")"
            Case "Mass concentration" 'g/L (if separation type is batch, mass concentration of the column. If Ratio, it takes the mass by base component.)
                Pattern = "Reactor.Cm(""{0}"")"
            Case "Mole concentration" 'kmol/m3 (if separation type is batch, mole concentration of the column. If Ratio, it takes the mole by base component.)
                Pattern = "Reactor.C(""{0}"")"
            Case Else
        End Select

        'In case of Fitting problem
        If SeparationType = "Fitting" Then
            total = 0.0
            For Each comp In ControlContext.ComponentList.components
                expression = String.Format(Pattern, comp)
                oCompParam = oColumnVar.Resolve(expression)
                total += oCompParam.value
            Next
            'If sum of Total compositions is almost zero, give errmsg
            If total > 1E-05 Then
                CheckZeroComposition = True
            Else
                CheckZeroComposition = False
            End If
        Else
            CheckZeroComposition = True
        End If
    End Function

    Private Sub PopulateReactorCompositionTable()
        Dim Route, TableName As String

        grdReactorComposition.ControlContext = ControlContext
        Route = Me.Route & ".Reactor"  'set initial conditions route

        TableName = "ReactorChargeComposition"
        Call InitialiseCompositionTableInf(TableName, Me.grdReactorComposition)
        Call PopulateCompositionColumnInf("Mass-Frac", Route, Me.grdReactorComposition)
        Call PopulateCompositionColumnInf("Mole-Frac", Route, Me.grdReactorComposition)
        Call PopulateCompositionColumnInf("Mass-Conc", Route, Me.grdReactorComposition)
        Call PopulateCompositionColumnInf("Mole-Conc", Route, Me.grdReactorComposition)

        grdReactorComposition.IndexIsComponentList = True 'setting IndexIsComponentList to True means that a change to the number of components is passed to the child grid (which also must have IndexIsComponentList set to True).
        grdReactorComposition.AllowDeleteRow = False
        grdReactorComposition.AllowTotalsRow = True

        Me.grdReactorComposition.FinishInitialisation()

        ' Narrows the Component column, which FinishInitialisation may otherwise size differently.
        Me.grdReactorComposition.Grid.DisplayLayout.Bands(0).Columns(0).Width = 70
    End Sub


    Private Sub InitialiseCompositionTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        Dim col As ARMDataStyle
        Dim columns As New Collection

        ' The old table is dropped so that columns are created afresh on each initialisation.
        grd.Table = Nothing
        grd.Table = New DataTable
        grd.TableName = TableName
        col = New ARMDataStyle("Component", "String", "", "Component", "FixedText", "", False, False, "", "", True)
        columns.Add(col, "Component")
        col = New ARMDataStyle("Mass-Frac", "Single", 0, "Mass fraction", "Number", "######0.#######", False, False, "ZmR(""{0}"")", "", True)
        columns.Add(col, "Mass-Frac")
        col = New ARMDataStyle("Mole-Frac", "Single", 0, "Mole fraction", "Number", "######0.#######", False, False, "ZR(""{0}"")", "", True)
        columns.Add(col, "Mole-Frac")
        ' The two concentration columns carry units, and the fraction columns do not.
        col = New ARMDataStyle("Mass-Conc", "Single", 0, "Mass concentration", "Number", "######0.#######", False, True, "Cm(""{0}"")", "", True)
        columns.Add(col, "Mass-Conc")
        col = New ARMDataStyle("Mole-Conc", "Single", 0, "Mole concentration", "Number", "######0.#######", False, True, "C(""{0}"")", "", True)
        columns.Add(col, "Mole-Conc")
        grd.CreateTableColumns(columns)
        grd.SetPrimaryKey("Component")
    End Sub

    Private Sub PopulateCompositionColumnInf(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)

        Dim i As Integer = 0
        Dim comp As Object
        Dim Col, sRo As String
        Dim row As DataRow
        Dim fs As Double
        Dim col_inf As UltraGridColumn
        Dim ColInfo As ARMGridColInfo
        Dim sDescription, sUnits As String
        Dim oPort As Object
        Dim tmp_table As DataTable
        grd.IsInitialising = True

        comp = ControlContext.ComponentList.components
        ' The column key must match a name created in InitialiseCompositionTableInf, or the
        ' Columns lookup fails.
        col_inf = grd.Grid.DisplayLayout.Bands(0).Columns(key)
        tmp_table = grd.Table
        ColInfo = col_inf.Tag
        ColInfo.Route = Route
        Dim bOneSet As Boolean

        'Build units row if applicable
        If grd.HasUnitsRow Then
            bOneSet = False
            For Each Col In comp
                If Not bOneSet Then
                    ' An empty table has no row 0 yet, so it is created here before being read
                    ' back.
                    If tmp_table.Rows.Count = 0 Then
                        row = tmp_table.NewRow
                        tmp_table.Rows.Add(row)
                    End If
                    row = tmp_table.Rows.Item(0)
                    grd.CreateUnitsSet(col_inf, Col)
                    If ColInfo.HasUnits Then
                        sRo = String.Format(ColInfo.Route, Col)
                        oPort = ControlContext.resolve(sRo)
                        sUnits = oPort.units("CurrentUnits")
                        row(key) = sUnits

                    Else
                        row(key) = DBNull.Value
                    End If
                    bOneSet = True
                End If
            Next
        End If

        'Initialize other rows
        If comp.count > 0 Then
            For Each Col In comp
                ' Rows.Find relies on Component being the primary key set in
                ' InitialiseCompositionTableInf. Existing rows are updated rather than duplicated
                ' when further columns are populated.
                If grd.Table.Rows.Contains(Col) Then
                    row = grd.Table.Rows.Find(Col)
                Else
                    row = grd.Table.NewRow
                    row("Component") = Col
                    grd.Table.Rows.Add(row)
                End If
                row.BeginEdit()
                sRo = String.Format(ColInfo.Route, Col)
                oPort = ControlContext.resolve(sRo)

                If ColInfo.DataType Is GetType(System.Single) Then
                    If ColInfo.HasUnits Then
                        fs = Utilities.FormatValue(oPort.value("CurrentUnits"))
                    Else
                        fs = Utilities.FormatValue(oPort.value)
                    End If

                    row(key) = fs
                Else
                    row(key) = oPort.value
                End If
                ' Incremented before use, so the first component maps to display row 1, after the
                ' units row.
                i = i + 1
                grd.SetCellColour(grd.Grid.DisplayLayout.Rows(i).Cells(key), oPort)
                sDescription = oPort.description
                ' The tooltip is overwritten for each component, so the column keeps the
                ' description of the last one.
                ColInfo.ToolTip = sDescription
            Next
        End If

        grd.IsInitialising = False

    End Sub

    Private Sub PreparePopulateMeasurementsTable()
        Dim MeasurementSet As Object
        Dim Measurement As String

        htMeasurementSet = New SortedDictionary(Of String, String)
        arrNewMeasurement = New ArrayList

        Try

            MeasurementSet = ControlContext.Resolve(Route & ".MeasurementSet").value
            If MeasurementSet IsNot Nothing Then
                For Each Measurement In MeasurementSet
                    ' Blank names are skipped and get no column.
                    If Not Measurement = "" Then

                        'First time used will give the key string a character as a key. If in grid, they try to change the name, grd uses the old name as a key. Then, it's always the Interface name.
                        'Put it in lower case for the ease searching the key name 
                        Dim key As String

                        ' SortedDictionary.Add throws on a duplicate key. Two names differing only
                        ' in case would raise an ArgumentException, reported by the general Catch
                        ' below, and the column counts after the loop would not be set.
                        key = Measurement.ToLower
                        Dim value As String

                        ' The dictionary maps the lower-cased name to the Measurement property of
                        ' that entry.
                        value = ControlContext.Resolve(Route & ".Measurements(""" & Measurement & """).Measurement").value
                        htMeasurementSet.Add(key, value)
                        AddArrayNewMeasurement(value)
                    End If
                Next
            End If
            ' The three leading columns are Key, Measurement and Time, so with two measurements
            ' the count is 5. iNewColumnNumber starts equal to it.
            Me.iColumnNumber = htMeasurementSet.Count + 3
            Me.iNewColumnNumber = Me.iColumnNumber
            ' Clear removes the rows only. The columns are trimmed by the loop below.
            Me.mTable.Clear()
            ' Walk backwards so that removing a column does not shift the indexes still to be
            ' visited. Indexes 0 to 2 (Key, Measurement, Time) and the "New measurement" column
            ' are kept. Only the per-measurement columns are rebuilt on each pass.
            For i As Integer = Me.mTable.Columns.Count - 1 To 3 Step -1
                If Me.mTable.Columns(i).ColumnName = "New measurement" Then Continue For
                Me.mTable.Columns.RemoveAt(i)
            Next
        Catch exp As NullReferenceException
            Dim strError As String = exp.Message + vbCrLf + exp.Source + vbCrLf + exp.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + strError)
        Catch exp As COMException
            Dim strError As String = exp.Message + vbCrLf + exp.Source + vbCrLf + exp.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + strError)
        Catch ex As Exception
            Dim strError As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + strError)
        End Try
    End Sub

    Private Sub PopulateMeasurementsTable()
        Dim sKey As String
        Dim strTableRoute As String = ""
        Try
            Me.grdMeasurements.DataSource = Me.mTable

            Me.mTable.TableName = "MeasurementTable"
            strTableRoute = Route & ".Measurements"

            Call InitialiseMeasurementTableInf(Me.htMeasurementSet)
            ' Key must be the primary key before the columns are populated.
            Me.SetPrimaryKey("Key")

            ' Time comes from the experiment route itself, and the other columns come from its
            ' Measurements entries.
            Call PopulateMeasurementColumnInf("Time", Me.Route, Me.grdMeasurements)

            If htMeasurementSet.Count > 0 Then
                For Each sKey In Me.htMeasurementSet.Keys
                    ' The route uses the lower-cased key, not the name as stored in
                    ' MeasurementSet.
                    Call PopulateMeasurementColumnInf(sKey, strTableRoute & "(""" & sKey & """)", Me.grdMeasurements)
                Next
            End If
            Call Me.CreateNewMeasurementSet()
            Call Me.GrayOutExcludedRows()

            ' Starts at 1, so the Key column's caption is not written into the first row.
            For i As Integer = 1 To Me.grdMeasurements.DisplayLayout.Bands(0).Columns.Count - 1
                Me.mTable.Rows(0).Item(i) = Me.mTable.Columns(i).Caption
            Next
            Me.RefreshMeasAndClearCaption()
            Me.RefreshNewMeas()

            Me.FinishInitialisation()

        Catch exp As NullReferenceException
            Dim strError As String = exp.Message + vbCrLf + exp.Source + vbCrLf + exp.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + strError)
        Catch exp As COMException
            Dim strError As String = exp.Message + vbCrLf + exp.Source + vbCrLf + exp.StackTrace
            Utils.ABMMsgBox("COM exception: " + vbCrLf + strError)
        Catch ex As Exception
            Dim strError As String = ex.Message + vbCrLf + ex.Source + vbCrLf + ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " + vbCrLf + strError)
        End Try
    End Sub

    Private Sub InitialiseMeasurementTableInf(ByVal htBeforeAndAfter As SortedDictionary(Of String, String))
        Dim columns As New Collection
        Call CreateFirstThirdColumnStyles(columns)
        Call InitialDataStyle(htBeforeAndAfter, columns)
        Call CreateThelastColumnStyle(columns)
        Call CreateTableColumns(columns)
    End Sub

    Private Sub CreateFirstThirdColumnStyles(ByVal columns As Collection)
        'Note that although these columns should never be made visible, they must be given a caption that is not equal to the Table column name of another column in the Table or applying the sort filter will cause an error In the DataView.ApplySort procedure.
        Dim colStyle As ARMDataStyle
        ' The fixed columns survive the trimming in PreparePopulateMeasurementsTable, so their
        ' styles are added only once. Adding them again would duplicate the Key, Measurement and
        ' Time columns.
        If Not Me.bTimeColumnFirst Then
            colStyle = New ARMDataStyle("Key", "String", "", "Key", "", "", True, False, "", "", False)
            columns.Add(colStyle, "Key")
            colStyle = New ARMDataStyle("Measurement", "String", "", "Measurement", "", "", False, False, "", "", False)
            columns.Add(colStyle, "Measurement")
            colStyle = New ARMDataStyle("Time", "Object", "0.0", "Time", "Number", "######0.#######", False, True, "TimeValue", "", False, False, False, False)
            columns.Add(colStyle, "Time")
            Me.bTimeColumnFirst = True
        End If
    End Sub

    Private Sub CreateThelastColumnStyle(ByVal columns As Collection)
        'Note that although these columns should never be made visible, they must be given a caption that is not equal to the Table column name of another column in the Table or applying the sort filter will cause an error In the DataView.ApplySort procedure.
        Dim colStyle As ARMDataStyle

        ' The "New measurement" column is also skipped by the trimming loop, so it is styled only
        ' on the first population.
        If Not Me.bLastColumnFirst Then
            colStyle = New ARMDataStyle("New measurement", "String", "", "New measurement", "", "", False, False, "", "", False)
            columns.Add(colStyle, "New measurement")
            Me.bLastColumnFirst = True
        End If

    End Sub


End Class
