Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports RxnXML

Partial Friend Class ctlFittingCase
    Inherits ATNodeControl

    Public AreExperimentsUpToDate As Boolean = False
    Public IsReactionModelUpToDate As Boolean = False
    Private bExponent As Boolean = False

#Region " Initialisation"

    'Shared, so all active fitting cases of this type will have the same context

    Public Sub New()
        ' Raised before InitializeComponent so that grid events fired while the designer builds
        ' the controls do not count as user edits.
        isInitialising = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        isInitialising = False
    End Sub

    Public Sub New(ByVal nodeName As String)
        isInitialising = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Index = nodeName
        isInitialising = False
    End Sub

    Public Overrides Property IsEnabled() As Boolean
        Get
            Return mIsEnabled
        End Get
        Set(ByVal value As Boolean)
            mIsEnabled = value
            ' Enabling always brings the Fit button forward. Disabling during a fit swaps in the
            ' Interrupt button only on the page whose case is being fitted; every other fitting
            ' case just greys out.
            If value Then
                EnableConfigureSection(True)
                btnInterrupt.SendToBack()
            Else
                EnableConfigureSection(False)
                If ControlContext.ABSRunMode.value = "Fitting" Then
                    If BSTop.ControlContext.CurrentFittingCase.value = Index Then
                        btnFit.SendToBack()
                        btnInterrupt.Enabled = True
                        btnInterrupt.Focus()
                        grpRtbStatus.Enabled = True
                    End If
                Else
                    btnInterrupt.SendToBack()
                    btnInterrupt.Enabled = False
                    grpRtbStatus.Enabled = False
                End If
            End If
        End Set
    End Property

    Public Overrides Sub InitialiseFields()
        'As the variablesets and registers in ABSolver are freed up after being resolved, if another node
        'is resolved it is possible that the register/variableset pointers that ABSVarSet and ABSRegisterSet 'point at are no longer valid. This only seems to be a problem for the variables in the active case, and
        '(for ABSVarSet) only for the variableset and register handles, not for the units! When ABSVarSet is 
        'created, if a variable set already exists for the node, the handles are initialised by calling 
        'abs_GetVarSet and abs_GetRegSet. The
        'InitialiseFields method will create a variableset and registerset if one does not already exist,
        'so if the page is clicked, the variableset and registerset handles are reinitialised. When OnError is 
        'called after running a case, the views will be initialised which will reinitialise the variable and register set
        'handles. However only the control that raised the error has its InitialisFields method called, so this will
        'only solve the issue if the active case caused the error.
        'If something else occurs on changing the active case which resolves other elements in the solver, then updates 
        'in the UI may not occur correctly until InitialiseFields is called on that element, or the activenodes variables
        'resolved to ABSolver if resolvevarset etc is called. 

        If ControlContext Is Nothing Then Exit Sub
        ' Rebuilding the grids while a fit runs would overwrite values the solver is using, so
        ' initialisation waits until the fit ends.
        If BSTop.ControlContext.FittingInProgress.value Then Exit Sub
        If Not IsEnabled Then Exit Sub

        ' Keeps grdExperiments_ColumnChanged from setting ModifiedSinceLastFit while the tables
        ' are refilled. The catches below only show a message, so this flag is always cleared on
        ' exit.
        isInitialising = True
        Try
            RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            MyBase.InitialiseFields()


            'VarSets for the fitting case node and the parameter estimates nodes have now been initialised
            'Register Sets can only be initialised on a page once everthing has been resolved in ABSolver.
            'If by accessing the Resolved DATA on this page we have triggered a ReactionModified event, the 
            'changes will have made it to ABSolver and values will need to be extracted again by tognoe when
            'printing the registers and resolving the varsets which will reinitialise the flowsheet stream 
            'variable and register set.

            'Changing the label text in the help provider namespace if the Help option has been used on the edit tab
            HelpProviderFittingCase.HelpNamespace = ABDHelpProvider.HelpNamespace

            ' If both ReactionModified and PhaseEquilibriumModified are set, only the reaction
            ' branch runs. Both flags are cleared further down either way.
            Dim newReactionData As Object = ControlContext.Resolve(Route)    'Instantiate a fresh copy
            If newReactionData.ReactionModified.value Then
                'Changes have been made to the reaction on another page.
                ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "PopulateAvailableVars", Index)
            ElseIf newReactionData.PhaseEquilibriumModified.value Then
                HandlePhaseEquilibriumChange()
            End If

            ' The model combo and the grids are filled before the model is read back, so the
            ' fitting option check below sees the resolved values.
            Utils.InitialiseCombo(cmbReactionModel, Route, ttToolTip)

            PopulateExperimentsTable()
            PopulateParameterEstimatesTable()
            InitialiseAvailableParams()
            InitialiseSelectedParams()

            Dim sReactionModel As String = newReactionData.ReactionModel.value
            Dim sFitOption As String = newReactionData.FittingOption.value

            ' An empty model counts as non-custom, so every fitting option stays available.
            If sReactionModel <> "" Then
                If HasCustomReactions(sReactionModel) Then
                    'Rates depend on the phases for which they are valid. If a custom reaction
                    'is chosen, no fitting options except Custom fitting should be enabled. If other
                    'fitting options were enabled, how would the rates be varied?
                    EnableNonCustomFittingOptions(False)
                    ' This is forced before InitialiseRadio, so the radio group shows Custom and
                    ' not the stale stored option.
                    If sFitOption <> "Custom" Then newReactionData.FittingOption.value = "Custom"
                Else
                    EnableNonCustomFittingOptions(True)
                End If
            Else
                EnableNonCustomFittingOptions(True)
            End If

            Utils.InitialiseRadio(grpFittingOptions, Route, ttToolTip)
            InitialiseFittingResults()

            'At a bare minimum the bullets cannot be out of date.
            isUpToDate = True
            ' These flags are reset only after every table has been repopulated. An exception
            ' above skips them, and they keep their previous values.
            AreExperimentsUpToDate = True
            IsReactionModelUpToDate = True
            ModifiedSinceLastFit = ControlContext.Resolve(Route & ".ModifiedSinceLastFit")
            ' Clearing these means a later visit reruns PopulateAvailableVars only if another page
            ' changes the reaction again.
            newReactionData.ReactionModified.value = False
            newReactionData.PhaseEquilibriumModified.value = False

            Me.Validate()

            'set initialcontext otherwise if fitting case occurs 1st on RouteParamEstimate
            'and user not expanded fitting case node, 
            'cannot execute since Shift_click on btnfit activates fitcomboxtext within gridactivate in
            ' ctlfittinggrid before control context letting
            grdExperiments.PasteTSMI.Enabled = False

            ' Set last, so the shared context is only updated by an initialisation that ran
            ' without an exception.
            shControlContext = ControlContext
        Catch ex As System.Runtime.InteropServices.COMException
            Dim Message As String = ex.Message & vbNewLine &
                ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbNewLine & Message)
        Catch ex As System.Exception
            Dim Message As String = ex.Message & vbNewLine &
                ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & Message)
        End Try
        isInitialising = False
    End Sub

    Private Sub InitialiseExperimentsTable(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        Dim col As ARMDataStyle
        Dim Properites As New Collection
        Try
            ' Discards the previous table and its rows, so experiments removed from the set do not
            ' linger.
            grd.Table = Nothing
            grd.Table = New DataTable
            grd.TableName = TableName

            'Vars     Exp/FF    DataTable        Key       GridHead       ColX        Active  
            col = New ARMDataStyle("Experiment", "String", "", "Experiment", "FixedText", "", False, False, "", "", False)
            ' The collection is keyed by column name, and Collection.Add throws on a duplicate
            ' key.
            Properites.Add(col, "Experiment")

            col = New ARMDataStyle("Specification", "String", "", "Specification", "FixedText", "", False, False, "ExperimentSpec(""{0}"")", "", False)
            Properites.Add(col, "Specification")

            ' Weight is held as Single with a default of 0. The format shows up to seven decimals,
            ' so 0.5 displays as "0.5".
            col = New ARMDataStyle("Weight", "Single", CStr(0.0#), "Weight", "Number", "######0.#######", False, False, "ExperimentWeight(""{0}"")", "", True)
            Properites.Add(col, "Weight")

            'If the fit option later changes to ParameterWithRMSE, any parameters flagged 
            'active as experiments on the parameter estimates grid will be switched off.
            col = New ARMDataStyle("Active", "Boolean", CStr(False), "Active", "Number", "######0.#######", False, False, "ExperimentActive(""{0}"")", "", True)
            Properites.Add(col, "Active")

            grd.CreateTableColumns(Properites)
            ' The Experiment key is what lets PopulateExperimentsColumn find an existing row with
            ' Rows.Contains and Rows.Find, so each experiment keeps exactly one row.
            grd.SetPrimaryKey("Experiment")

        Catch ex As System.Runtime.InteropServices.COMException
            Dim Message As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbNewLine & Message)
        Catch ex As System.Exception
            Dim Message As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & Message)
        End Try
    End Sub

    Private Sub PopulateExperimentsColumn(ByVal key As String, ByVal grd As ctlARMGridInf)
        Dim ExpSet As Object
        Dim Exp As String
        Dim row As DataRow
        Dim DefaultValueDbl As Double
        Dim column As UltraGridColumn
        Dim info As ARMGridColInfo
        Dim nRow As Integer
        Dim dt As DataTable

        Try
            grd.IsInitialising = True

            ExpSet = ControlContext.Resolve(Route & ".ExperimentsSet").value
            column = grd.Grid.DisplayLayout.Bands(0).Columns.Item(key)
            dt = grd.Table
            info = CType(column.Tag, ARMGridColInfo)
            info.Route = Route

            'Initialise the Units Set *** This will overwrite existing units selection. Do not want to do this if
            'HasUnitsRow is false
            If grd.HasUnitsRow Then
                Dim bUnitsSetInit As Boolean = False
                ' Only the first experiment is used to build the units row. Row 0 is created if
                ' the table is empty and reused otherwise.
                For Each Exp In ExpSet
                    If Not bUnitsSetInit Then
                        If dt.Rows.Count = 0 Then
                            row = dt.NewRow
                            dt.Rows.Add(row)
                        End If
                        row = dt.Rows.Item(0)

                        grd.CreateUnitsSet(column, Exp)

                        If info.HasUnits Then
                            Dim UnitsRoute As String = String.Format(info.Route, Exp)
                            Dim unit As String = ControlContext.resolve(UnitsRoute).units("BaseUnits")
                            row(key) = unit
                        Else
                            row.Item(key) = DBNull.Value
                        End If
                        bUnitsSetInit = True
                    End If
                Next
            End If

            ' An empty experiments set leaves the table without data rows.
            If ExpSet.count > 0 Then
                For Each Exp In ExpSet
                    ' Each column pass fills the same row per experiment. The first pass creates
                    ' the rows and later passes only add their column.
                    If grd.Table.Rows.Contains(Exp) Then
                        row = grd.Table.Rows.Find(Exp)
                    Else
                        row = grd.Table.NewRow
                        row.Item("Experiment") = Exp
                        grd.Table.Rows.Add(row)
                    End If

                    row.BeginEdit()

                    Dim newroute As String = String.Format(info.Route, Exp)
                    Dim DataElement As Object = ControlContext.resolve(newroute)

                    If info.DataType Is GetType(Single) Then
                        If info.HasUnits Then
                            DefaultValueDbl = FormatValue(DataElement.value("CurrentUnits"))
                        Else
                            DefaultValueDbl = FormatValue(DataElement.value)
                        End If
                        'Param set = evalseqparamreal, var set = evalseqvarreal
                        row.Item(key) = DefaultValueDbl
                    Else
                        'Row Item Set for property set.
                        row.Item(key) = DataElement.value
                    End If
                    If info.AllowEdit Then
                        ' nRow follows the order of ExpSet, so the coloured grid cell matches the
                        ' row only while the grid rows keep that order.
                        grd.SetCellColour(grd.Grid.DisplayLayout.Rows(nRow).Cells.Item(key), DataElement)
                    End If
                    nRow += 1
                    'useful for maintainability if a meaningful description can be provided
                    'in DataElement.descrition
                    Dim My_Tooltip As String = DataElement.description
                    ' The column has a single tooltip, so it ends up holding the last experiment's
                    ' description.
                    info.ToolTip = My_Tooltip
                Next
            End If
            grd.IsInitialising = False
        Catch ex As System.Runtime.InteropServices.COMException
            Dim Message As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbNewLine & Message)
        Catch ex As System.Exception
            Dim Message As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & Message)
        Finally
            grd.IsInitialising = False
        End Try
    End Sub

    Private Sub PopulateExperimentsTable()
        'Variable Sets **units set initialised** data table and grid initialised
        grdExperiments.ControlContext = ControlContext
        ' With no units row, the units block in PopulateExperimentsColumn is skipped for this
        ' grid.
        grdExperiments.HasUnitsRow = False
        ' If grid not set up prior to this control being initialised, will raise
        'an error as in querystring for dataset statement... WithUnitsear and col numbers zero

        InitialiseExperimentsTable("Experiments", grdExperiments)
        ' The table must be created before any column is populated, because
        ' PopulateExperimentsColumn reads the grid column's Tag.
        PopulateExperimentsColumn("Specification", grdExperiments)
        PopulateExperimentsColumn("Weight", grdExperiments)
        PopulateExperimentsColumn("Active", grdExperiments)
        'Grid
        grdExperiments.ACMSetName = Route & ".ExperimentsSet"
        grdExperiments.AllowDeleteRow = False
        grdExperiments.FinishInitialisation()

        Dim band As UltraGridBand = grdExperiments.Grid.DisplayLayout.Bands(0)
        ' Column 0 is the Experiment name column.
        band.Columns(0).Width = 70 'loss of site when individualcells ReadOnly=True 
    End Sub

#End Region

#Region " Control Event Handlers"

    ''' <summary>
    ''' F1 on each tab opens help through HelpProviderFittingCase, whose namespace InitialiseFields
    ''' copies from ABDHelpProvider.
    ''' </summary>
    Private Sub HH_tpgConfigure(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tpgConfigure.HelpRequested
        callHTMLHelp(ControlContext, tpgConfigure, HelpProviderFittingCase)
    End Sub

    Private Sub HH_tpgResults(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tpgResults.HelpRequested
        callHTMLHelp(ControlContext, tpgResults, HelpProviderFittingCase)
    End Sub

    Private Sub HH_tpgPredictedVsMeasured(ByVal sender As Object, ByVal e As HelpEventArgs) Handles tpgPredictedVsMeasured.HelpRequested
        callHTMLHelp(ControlContext, tpgPredictedVsMeasured, HelpProviderFittingCase)
    End Sub

    Private Sub grdExperiments_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdExperiments.TableColumnChanged

        ' Only user edits reach this point. Edits made while either the page or the grid is
        ' initialising do not mark the case as changed.
        If isInitialising = False AndAlso grdExperiments.IsInitialising = False Then
            ' The flag is set before validation, so it stays set even if Validate throws.
            ModifiedSinceLastFit.Value = True
            Try
                Dim strExperimentName As String = CType(e.Row.Item("Experiment"), String)

                'basesubs if sets vars within changefoo then dont have to remember to include in each column

                Me.Validate()
            Catch ex As System.Runtime.InteropServices.COMException
                Dim Message As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
                Utils.ABMMsgBox("COM exception: " & vbNewLine & Message)
            Catch ex As System.Exception
                Dim Message As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
                Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & Message)
            End Try
        End If
    End Sub

#End Region

End Class
