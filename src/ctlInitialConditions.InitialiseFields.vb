' Loads the initial-conditions form from ControlContext each time it is enabled and keeps its tab
' pages in line with the current configuration. InitialiseFields is the entry point. It rebuilds
' the tab set, fills the initial charge, distillate receiver and side draw receiver tabs, and
' binds the main-tab controls. It then enables each section and validates the page. Each
' composition grid is built in two steps: a table-definition method creates the keyed columns and
' the component primary key, and PopulateCompositionColumnInf is then called once per column key
' to fill rows shared across calls. Stand-alone mode changes which charge panel, controls and
' recycle page are used.
Option Strict Off
Option Explicit On
Imports System
Imports System.IO
Imports System.Data
Imports System.Windows.Forms
Imports System.Drawing
Imports Infragistics.Win.UltraWinGrid
Imports System.Math

Partial Friend Class ctlInitialConditions
    Inherits ctlABSForm

#Region "Initialise"
    ''' <summary>
    ''' Does nothing unless IsEnabled. isInitialising stays True from here until the end of the
    ''' block, so code that checks it can tell that control changes come from loading rather than
    ''' from the user.
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        If IsEnabled Then
            isInitialising = True

            ' The base class is initialised before any control on this page is bound.
            MyBase.InitialiseFields()

            HelpProviderInitialConditions.HelpNamespace = Me.ABDHelpProvider.HelpNamespace

            'Establish which tabs are visible
            FilterTabPages()

            ' Initial pressure only applies when a vapour phase is possible, so the pressure group
            ' is disabled for the two phase options without vapour.
            If ControlContext.ValidPhases.value = "Liquid-Only" _
            Or ControlContext.ValidPhases.value = "Solid-Liquid" Then
                grpInitialPressure.Enabled = False
            Else
                grpInitialPressure.Enabled = True
            End If

            'Initialise initial charge tab
            InitialiseInitialCharge()

            'INITIALISE DISTILLATE RECEIVERS
            InitialiseDistReceivers()

            'INITIALISE SIDE DRAW RECEIVERS
            InitialiseSDReceivers()

            Utils.InitialiseRadio(grpInitialPressure, "", Nothing)
            Utils.InitialiseCombo(cmbInert, "", Nothing)

            Utils.InitialiseText(txtLevel, "", Nothing)
            ' Runs straight after txtLevel is bound, so it works on the value just loaded.
            EnsureLevel()

            Utils.InitialiseText(txtTemperature, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbTemperatureUOM, "")

            Utils.InitialiseText(txtPressure, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbPressureUOM, "")

            Utils.InitialiseCombo(cmbCondition, "", Nothing)
            ' The receiver recycle lists are only refreshed when the initial condition is "Total
            ' reflux"; otherwise they keep whatever items they last held.
            If ControlContext.InitialCond.value = "Total reflux" Then
                InitialiseRecycle()
            End If

            ' The distillate section is always enabled. The side draw section follows
            ' cmbSDReceiver.Enabled, which InitialiseSDReceivers has already set earlier in this
            ' method.
            EnableDR(True)

            EnableSD(cmbSDReceiver.Enabled)

            EnableMain()

            'Don't show recycle tab if stand alone option
            If Utilities.IsStandAlone = False Then
                ' Once removed, the page only comes back when FilterTabPages rebuilds the tab set,
                ' which it does only when the configuration changes.
                tabInitialConditions.TabPages.Remove(tpgReceiverRecycle)
            End If

            ' Removing before adding keeps repeated calls from attaching the handler more than
            ' once; RemoveHandler on a handler that is not attached has no effect.
            RemoveHandler Me.PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            AddHandler Me.PageValidChanged, AddressOf MyBase.PageValidChangedHandler

            ' Validation runs only after every control has been loaded, so it sees the complete
            ' state.
            Validate()


            '---------------------------------------------------------------------------------------


            If Utilities.IsStandAlone = True Then
                Dim StrPotOption As String
                Dim StrShortCutOption As String

                StrPotOption = ControlContext.Configuration.value
                StrShortCutOption = ControlContext.Pot.ModelDetail.value

                ' A stand-alone Experiment run with a Pot configuration in Shortcut detail
                ' disables the whole tab control. Any other combination re-enables it and also
                ' enables the composition basis combo.
                If CStr(ControlContext.SimOption.value) = "Experiment" And StrPotOption = "Pot" And StrShortCutOption = "Shortcut" Then
                    tabInitialConditions.Enabled = False
                Else
                    tabInitialConditions.Enabled = True
                    cmbCompositionBasis.Enabled = True
                End If

            End If


            '----------------------------------------------------------------------------------------

            isInitialising = False
        End If
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub FilterTabPages()
        ' Rebuilds only when the distillate page's presence does not match the configuration. For
        ' example, Pot with the page shown clears it out, and a non-Pot configuration without the
        ' page adds it back. Both branches re-add the pages in a fixed order, with the recycle
        ' page included.
        If ControlContext.Configuration.value = "Pot" And tabInitialConditions.TabPages.Contains(tpgDistReceivers) Then
            'Pot configuration has no distillate receivers
            tabInitialConditions.TabPages.Clear()
            tabInitialConditions.TabPages.Add(tpgMain)
            tpgMain.Text = "Main"
            tabInitialConditions.TabPages.Add(tpgInitialCharge)
            tpgInitialCharge.Text = "Initial Charge"
            tabInitialConditions.TabPages.Add(tpgReceiverRecycle)
            tpgReceiverRecycle.Text = "Receiver Recycle"
            tabInitialConditions.TabPages.Add(tpgSDReceivers)
            tpgSDReceivers.Text = "Side Draw Receivers"
        ElseIf ControlContext.Configuration.value <> "Pot" And Not tabInitialConditions.TabPages.Contains(tpgDistReceivers) Then
            tabInitialConditions.TabPages.Clear()
            tabInitialConditions.TabPages.Add(tpgMain)
            tpgMain.Text = "Main"
            tabInitialConditions.TabPages.Add(tpgInitialCharge)
            tpgInitialCharge.Text = "Initial Charge"
            tabInitialConditions.TabPages.Add(tpgReceiverRecycle)
            tpgReceiverRecycle.Text = "Receiver Recycle"
            tabInitialConditions.TabPages.Add(tpgDistReceivers)
            tpgDistReceivers.Text = "Distillate Receivers"
            tabInitialConditions.TabPages.Add(tpgSDReceivers)
            tpgSDReceivers.Text = "Side Draw Receivers"
        End If
    End Sub
    '-----------------------------------------------------------------------------------------------
    Private Sub PopulatePotCompositionTable()
        ' Defines the pot columns first, then fills each of the four value columns with the route
        ' prefix "Pot". The grid options are set before FinishInitialisation, and the column width
        ' is set after it.
        grdInitComp.ControlContext = ControlContext
        InitialiseCompositionTableInf("Compositions", grdInitComp)
        PopulateCompositionColumnInf("Mass-Frac", "Pot", grdInitComp)
        PopulateCompositionColumnInf("Mole-Frac", "Pot", grdInitComp)
        PopulateCompositionColumnInf("Mass-Holdup", "Pot", grdInitComp)
        PopulateCompositionColumnInf("Mole-Holdup", "Pot", grdInitComp)

        grdInitComp.IndexIsComponentList = True
        grdInitComp.AllowDeleteRow = False
        grdInitComp.AllowTotalsRow = True
        grdInitComp.FinishInitialisation()

        grdInitComp.Grid.DisplayLayout.Bands(0).Columns(0).Width = 70

    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseCompositionTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        'Initialise all styles required for the table; namely, those consistent components for which data is held
        Dim Collection As New Collection
        ' The Collection keys must match the column keys passed to PopulateCompositionColumnInf,
        ' because that method looks up columns by key. Each numeric style carries a route template
        ' with a {0} placeholder for the component name.
        Dim DS As ARMDataStyle

        'Clear the table
        grd.Table = Nothing
        ' A fresh DataTable drops every row from any earlier load, so repopulating starts from an
        ' empty grid.
        grd.Table = New DataTable
        grd.TableName = TableName

        DS = New ARMDataStyle("Component", "String", "", "Component", "FixedText", "", False, False, "", "", True)
        Collection.Add(DS, "Component")

        DS = New ARMDataStyle("Mass-Frac", "Single", 0.0, "Mass fraction", "Number", "######0.#######", False, False, "ZmFresh(""{0}"")", "", True)
        Collection.Add(DS, "Mass-Frac")

        DS = New ARMDataStyle("Mole-Frac", "Single", 0.0, "Mole fraction", "Number", "######0.#######", False, False, "ZFresh(""{0}"")", "", True)
        Collection.Add(DS, "Mole-Frac")

        DS = New ARMDataStyle("Mass-Holdup", "Single", 0.0, "Mass holdup", "Number", "######0.#######", False, True, "MmcFresh(""{0}"")", "", True)
        Collection.Add(DS, "Mass-Holdup")

        DS = New ARMDataStyle("Mole-Holdup", "Single", 0.0, "Mole holdup", "Number", "######0.#######", False, True, "McFresh(""{0}"")", "", True)
        Collection.Add(DS, "Mole-Holdup")

        grd.CreateTableColumns(Collection)

        ' Keying on Component lets PopulateCompositionColumnInf use Rows.Contains and Rows.Find
        ' with a component name.
        grd.SetPrimaryKey("Component")

    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub PopulateCompositionColumnInf(ByVal key As String, ByVal Route As String, ByVal grd As ctlARMGridInf)
        Dim CompList As Object                  'PPDS component list business object
        Dim Comp As String
        Dim Row As DataRow
        Dim Value As Double
        Dim Col As UltraGridColumn
        Dim CI As ARMGridColInfo
        Dim Route1 As String
        Dim UoM As String
        Dim Description As String
        Dim newValue As Object
        Dim table As DataTable

        Dim index As Integer = 0

        ' Raised while cells are written and lowered at the end of this method.
        grd.IsInitialising = True

        'Get the list of components
        CompList = ControlContext.ComponentList.components

        'Need the control info for this column of the table
        Col = grd.Grid.DisplayLayout.Bands(0).Columns(key)
        table = grd.Table
        ' The column's Tag must hold an ARMGridColInfo; CType fails on any other type.
        CI = CType(Col.Tag, ARMGridColInfo)
        ' Each call overwrites the column info's route, so the same column definition can serve
        ' the pot or any receiver.
        CI.Route = Route

        'Add units row first
        If grd.HasUnitsRow Then
            Dim Done As Boolean = False
            For Each Comp In CompList
                If Not Done Then
                    If table.Rows.Count = 0 Then
                        Row = table.NewRow
                        table.Rows.Add(Row)
                    End If
                    Row = table.Rows(0)

                    'Set up units
                    grd.CreateUnitsSet(Col, Comp)

                    If CI.HasUnits Then
                        ' If CI.Route holds a {0} placeholder, String.Format puts the component
                        ' name there; otherwise the route is used unchanged.
                        Route1 = String.Format(CI.Route, Comp)
                        UoM = ControlContext.resolve(Route1).units("CurrentUnits")
                        Row.Item(key) = UoM
                    Else
                        Row.Item(key) = DBNull.Value
                    End If

                    Done = True
                End If
            Next
        End If

        If CompList.count > 0 Then
            For Each Comp In CompList

                ' The first column call creates one row per component, and later calls for other
                ' keys find those rows and fill another column.
                If grd.Table.Rows.Contains(Comp) Then
                    Row = grd.Table.Rows.Find(Comp)
                Else
                    Row = grd.Table.NewRow
                    Row.Item("Component") = Comp
                    grd.Table.Rows.Add(Row)
                End If

                'Add the value for each component
                Row.BeginEdit()
                Route1 = String.Format(CI.Route, Comp)
                newValue = ControlContext.resolve(Route1)

                ' Single-typed columns are passed through Utilities.FormatValue, reading the
                ' "CurrentUnits" value when the column has units. Any other type is stored raw.
                If CI.DataType Is GetType(System.Single) Then
                    If CI.HasUnits Then ' the setting with no units is causing an exception for monothinglicol since it is the
                        ' default and this information is not populated by pc-sapt and no default is provided in the resource file.
                        Value = Utilities.FormatValue(newValue.value("CurrentUnits"))
                    Else
                        Value = Utilities.FormatValue(newValue.value)
                    End If

                    Row.Item(key) = Value
                Else
                    Row.Item(key) = newValue.value
                End If
                ' Incremented before use, so the first component maps to grid row 1, the row after
                ' the units row at 0.
                index += 1
                grd.SetCellColour(grd.Grid.DisplayLayout.Rows(index).Cells(key), newValue)

                'Set up tool tip
                Description = newValue.description
                ' The tooltip belongs to the column, so each component overwrites it and the last
                ' component's description is the one kept.
                CI.ToolTip = Description
            Next
        End If
        grd.IsInitialising = False
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseInitialCharge()

        ' Stand-alone mode shows the composition panel and pot grid. Otherwise it shows the
        ' charge-time panel and binds the charge-time controls instead. Both paths bind the radio
        ' buttons and then the charge controls.
        If Utilities.IsStandAlone = True Then
            pnlChargeTime.Visible = False
            pnlCompositionTop.Visible = True
            pnlCompositionTop.BringToFront()

            PopulatePotCompositionTable()

            Utils.InitialiseCombo(cmbCompositionBasis, "", Nothing)

            InitialiseRadioButtons()

            InitialiseCharges()

        Else
            pnlChargeTime.Visible = True
            pnlChargeTime.BringToFront()
            pnlCompositionTop.Visible = False

            Utils.InitialiseCombo(cmbInitialChargeBasis, "", Nothing)

            InitialiseRadioButtons()
            InitialiseChargeTimeRadioButtons()

            Utils.InitialiseText(txtInitialChargeTime, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbInitialChargeTimeUOM, "")

            ' These run before InitialiseCharges, which binds the same txtFreshCharge1 and
            ' txtTotalCharge1 boxes.
            UpdateTxtFreshCharge1Tag()
            UpdateTxtTotalCharge1Tag()

            InitialiseCharges()
        End If
    End Sub
    '-----------------------------------------------------------------------------------------------
    Private Sub InitialiseCharges()
        ' Stand-alone and embedded modes each use their own set of charge controls (the embedded
        ' ones end in 1), matching the panel chosen in InitialiseInitialCharge.
        If Utilities.IsStandAlone = True Then
            Utils.InitialiseText(txtTotalCharge, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbTotalChargeUOM, "")

            Utils.InitialiseText(txtFreshCharge, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbFreshChargeUOM, "")

        Else
            Utils.InitialiseText(txtTotalCharge1, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbTotalCharge1UOM, "")

            Utils.InitialiseText(txtFreshCharge1, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbFreshCharge1UOM, "")
        End If
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseRecycle()
        InitialiseDistReceiversList()
        InitialiseSDReceiversList()
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseDistReceiversList()
        Dim RecvNo As Integer
        Dim value1 As Boolean = False
        Dim addToInitialCharge As Boolean = False, test As String
        ' With zero receivers the loop below does not run, and the list stays empty.
        Dim NoDistRecv As Integer = CInt(ControlContext.NDistRecv.value) 'Changed the data type of NoDistRecv as Integer.

        'List holdup in receivers
        clbDistReceivers.Items.Clear()

        ' A receiver is listed checked when AddToNextBatchIniCharge is True. It is listed
        ' unchecked when that flag is False and UpdateIniValuesFromResults is also False. For
        ' example, receiver 2 with False and True is left out of the list.
        For RecvNo = 1 To NoDistRecv
            test = "DistRecv(" & RecvNo & ").AddToNextBatchIniCharge"
            value1 = ControlContext.resolve(test).value
            If value1 = False Then
                test = "DistRecv(" & RecvNo & ").UpdateIniValuesFromResults"
                addToInitialCharge = ControlContext.resolve(test).value
            End If

            If value1 = True Or addToInitialCharge = False Then
                clbDistReceivers.Items.Add(RecvNo.ToString, value1)
            End If
        Next
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseSDReceiversList()
        Dim RecvName As String
        Dim value1 As Boolean = False
        Dim addToInitialCharge As Boolean = False
        Dim SDList As Object
        Dim test As String

        'List holdup in side draw receivers
        SDList = ControlContext.SDRec.value
        clbSDReceivers.Items.Clear()

        ' Uses the same listing rule as the distillate receivers, with the receiver name quoted
        ' inside the route.
        For Each RecvName In SDList
            test = "SDReceivers(""" & RecvName & """).AddToNextBatchIniCharge"
            value1 = ControlContext.resolve(test).value
            If value1 = False Then
                test = "SDReceivers(""" & RecvName & """).UpdateIniValuesFromResults"
                addToInitialCharge = ControlContext.resolve(test).value
            End If
            If value1 = True Or addToInitialCharge = False Then
                clbSDReceivers.Items.Add(RecvName, value1)
            End If
        Next

    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseDistReceivers()
        ' Restores the last selected receiver number. PopulateDRCompositionTable reads
        ' nudDRReceiver.Value, so this has to come first.
        nudDRReceiver.Value = lastDRName
        nudDRReceiver.Maximum = ControlContext.NDistRecv.value

        PopulateDRCompositionTable()

        Utils.InitialiseCombo(cmbDRBasis, "", Nothing)

        Utils.InitialiseText(txtDRTotalCharge, "", Nothing)
        Utils.InitialiseUnitsCombo(cmbDRTotalChargeUOM, "")

        Utils.InitialiseCheckBoxTrueFalse(chkDRUpdate, "")
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub PopulateDRCompositionTable()
        grdDRComp.ControlContext = ControlContext

        InitialiseDRCompositionTableInf("DRCompositions", grdDRComp)
        ' The receiver number becomes the route prefix; receiver 3, for example, gives
        ' "DistRecv(3)".
        Dim rname As Integer = Convert.ToInt32(nudDRReceiver.Value)
        PopulateCompositionColumnInf("Mass-Frac", String.Format("DistRecv({0})", rname.ToString), grdDRComp)
        PopulateCompositionColumnInf("Mole-Frac", String.Format("DistRecv({0})", rname.ToString), grdDRComp)
        PopulateCompositionColumnInf("Mass-Holdup", String.Format("DistRecv({0})", rname.ToString), grdDRComp)
        PopulateCompositionColumnInf("Mole-Holdup", String.Format("DistRecv({0})", rname.ToString), grdDRComp)

        grdDRComp.IndexIsComponentList = True
        grdDRComp.AllowDeleteRow = False
        grdDRComp.AllowTotalsRow = True
        grdDRComp.FinishInitialisation()

        ' Minimum widths for the component column and the four value columns.
        grdDRComp.Grid.DisplayLayout.Bands(0).Columns(0).MinWidth = 70
        grdDRComp.Grid.DisplayLayout.Bands(0).Columns(1).MinWidth = 100
        grdDRComp.Grid.DisplayLayout.Bands(0).Columns(2).MinWidth = 100
        grdDRComp.Grid.DisplayLayout.Bands(0).Columns(3).MinWidth = 100
        grdDRComp.Grid.DisplayLayout.Bands(0).Columns(4).MinWidth = 100
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseDRCompositionTableInf(ByVal TableName As String, ByVal grd As ctlARMGridInf)
        'Initialise all styles required for the table; namely, those consistent components for which data is held
        Dim Collection As New Collection
        Dim DS As ARMDataStyle

        'Clear the table
        grd.Table = Nothing
        grd.Table = New DataTable
        grd.TableName = TableName

        DS = New ARMDataStyle("Component", "String", "", "Component", "FixedText", "", False, False, "", "", True)
        Collection.Add(DS, "Component")

        ' Receiver columns use the Initial route templates, while the pot grid uses the Fresh
        ' ones.
        DS = New ARMDataStyle("Mass-Frac", "Single", 0.0, "Mass fraction", "Number", "######0.#######", False, False, "ZmInitial(""{0}"")", "", True)
        Collection.Add(DS, "Mass-Frac")

        DS = New ARMDataStyle("Mole-Frac", "Single", 0.0, "Mole fraction", "Number", "######0.#######", False, False, "ZInitial(""{0}"")", "", True)
        Collection.Add(DS, "Mole-Frac")

        DS = New ARMDataStyle("Mass-Holdup", "Single", 0.0, "Mass holdup", "Number", "######0.#######", False, True, "MmcInitial(""{0}"")", "", True)
        Collection.Add(DS, "Mass-Holdup")

        DS = New ARMDataStyle("Mole-Holdup", "Single", 0.0, "Mole holdup", "Number", "######0.#######", False, True, "McInitial(""{0}"")", "", True)
        Collection.Add(DS, "Mole-Holdup")

        grd.CreateTableColumns(Collection)

        grd.SetPrimaryKey("Component")
    End Sub
    '------------------------------------------------------------------------------------------------
    Private Sub InitialiseSDReceivers()
        'If there are no side draw receivers, it makes no sense to talk about them so disable tab
        If ControlContext.SDRec.value.count = 0 Then
            ' With no side draw receivers the tab is disabled, the combo is emptied, and the Tags
            ' on the amount, units and update controls are blanked.
            tpgSDReceivers.Enabled = False

            cmbSDReceiver.Items.Clear()
            txtSDTotalCharge.Tag = ""
            cmbSDTotalChargeUOM.Tag = ""
            chkSDUpdate.Tag = ""
        Else
            tpgSDReceivers.Enabled = True

            'Populate the combo with the names of the side draw receivers
            InitSDComboOptions()
            ' Items(0) assumes InitSDComboOptions added at least one entry, which the non-zero
            ' count above implies. The selection is made before the composition grid is populated.
            cmbSDReceiver.SelectedItem = cmbSDReceiver.Items(0)

            'Composition grid
            PopulateSDCompositionTable()

            'Feed basis
            Utils.InitialiseCombo(cmbSDBasis, "", Nothing)

            'Amount
            Utils.InitialiseText(txtSDTotalCharge, "", Nothing)
            Utils.InitialiseUnitsCombo(cmbSDTotalChargeUOM, "")

            ' The update checkbox is only bound in stand-alone mode.
            If Utilities.IsStandAlone = True Then
                'Update existing holdup
                Utils.InitialiseCheckBoxTrueFalse(chkSDUpdate, "")
            End If
        End If
    End Sub
    '------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------------------------------------------------------
#End Region

End Class
