#Region " Imports "

Imports System.Math
Imports System.Data
Imports Infragistics.Win.UltraWinGrid
Imports BatchSep.Resources
Imports BatchSep.Utilities

#End Region

Partial Class ctlEfficiencies
    Inherits ctlABSForm

#Region " Public Events "

    ''' <summary>
    ''' Event triggered when Valid state of control changes
    ''' </summary>
    ''' <param name="sender">the Form</param>
    Delegate Sub ValidChangedEventHandler(ByVal sender As ctlABSForm)
    ''' <summary>
    ''' This hides the base ValidChanged. Handlers attached through a ctlABSForm reference do not
    ''' receive this event.
    ''' </summary>
    Public Shadows Event ValidChanged As ValidChangedEventHandler
    ''' <summary>
    ''' Event triggered when Valid state of Tab Page changes
    ''' </summary>
    ''' <param name="sender">the Tab Page</param>
    ''' <param name="state">new Valid state</param>
    Delegate Sub PageValidChangedEventHandler(ByVal sender As TabPage, ByVal state As Boolean)
    Public Event PageValidChanged As PageValidChangedEventHandler

#End Region

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "    Initialisation"
    ''' <summary>
    ''' Initialise the form
    ''' </summary>
    Public Overrides Sub InitialiseFields()
        ' A disabled form skips all setup, and the grids keep their designer defaults.
        If Not IsEnabled Then Return
        ' These flags must be raised before anything is populated. The table-change handlers and
        ' the combo handlers check them to skip Validate, StringUpdate and UpdateEfficiencies
        ' while data is loaded.
        Me.isInitialising = True
        grdStage.IsInitialising = True
        grdComp.IsInitialising = True
        MyBase.InitialiseFields()

        ' The help file is shared with the base provider, so the TopicId keywords set in the
        ' designer resolve against the same file.
        HelpProviderEfficiencies.HelpNamespace = MyBase.ABDHelpProvider.HelpNamespace

        ' The grids are set up before the combos. If filling a combo raises SelectedValueChanged,
        ' its handler shows or hides the grids and validates them, so they must already exist.
        InitialiseStageEff()
        InitialiseCompEff()

        Utils.InitialiseCombo(cmbEffMethod, "", Nothing)
        Utils.InitialiseCombo(cmbEffType, "", Nothing)

        'Populate grids here
        PopulateStageEff()
        PopulateCompEff()

        ' The handler is attached before Validate, so the base receives the initial page state.
        RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
        ' Validate still runs during initialisation; only the table-change handlers are silenced.
        Validate()

        grdStage.IsInitialising = False
        grdComp.IsInitialising = False
        Me.isInitialising = False
    End Sub

    ''' <summary>
    ''' Initialise the Stage Efficiency Grid
    ''' </summary>
    Private Sub InitialiseStageEff()
        Dim arm_cols As New Collection
        Dim col As ARMDataStyle
        If grdStage.BSTop Is Nothing Then grdStage.BSTop = Me.BSTop
        If grdStage.ControlContext Is Nothing Then grdStage.ControlContext = Me.ControlContext
        If grdStage.DataSet Is Nothing Then grdStage.DataSet = Me.DataSet

        grdStage.TableName = "StageEff"
        grdStage.FormName = Me.TreeNode.Text

        col = New ARMDataStyle("Index", "String", "0", "", "Number", "", True, False, "")
        arm_cols.Add(col, "Index")
        col = New ARMDataStyle("StartStage", "Int32", "1", "Start Stage", "NumberUpDown", "G", False, False, "StartStage")
        arm_cols.Add(col, "StartStage")
        col = New ARMDataStyle("EndStage", "Int32", "2", "End Stage", "NumberUpDown", "G", False, False, "EndStage")
        arm_cols.Add(col, "EndStage")
        col = New ARMDataStyle("Efficiency", "Single", "1", "Efficiency", "Number", "######0.#######", False, False, "Eff")
        arm_cols.Add(col, "Efficiency")

        grdStage.ACMIntSetName = "StageEffSec"
        ' {0} is replaced by the section index, so section 3 resolves to "StageEffSections(3)".
        ' Each column then appends its tag, as in "StageEffSections(3).StartStage".
        grdStage.ACMAttribute = "StageEffSections({0})"
        grdStage.DataSet = Me.DataSet
        grdStage.ControlContext = Me.ControlContext
        grdStage.ACMEvents = Me.ACMEvents
        grdStage.IndexIsComponentList = False
        grdStage.AllowDeleteRow = True
        grdStage.AllowTotalsRow = False
        grdStage.AllowAddnewRow = True
        grdStage.HasSections = True
        grdStage.HasUnitsRow = False
        grdStage.CreateTableColumns(arm_cols)
        ' Rows.Contains and Rows.Find in PopulateStageEff need a primary key on the DataTable;
        ' without one, Find throws.
        grdStage.SetPrimaryKey("Index")
        AddHandler Me.grdStage.ValidChanged, AddressOf ValidChangeHandler

    End Sub

    ''' <summary>
    ''' Populate the Stage Efficiency Grid
    ''' </summary>
    Private Sub PopulateStageEff()
        Dim arm_row As DataRow
        Dim ind As Int32
        Dim route As String


        Dim val As String
        Dim LastIndex, hi_row As Integer

        grdStage.IsInitialising = True

        Dim EffSecsObj As Object = ControlContext.resolve(grdStage.ACMIntSetName).value
        If Not EffSecsObj Is Nothing Then
            For ind = 1 To EffSecsObj.count
                ' The set is read 1-based, from item 1 to count.
                LastIndex = CInt(EffSecsObj.item(ind))

                ' NOTE: this does not add a row to the grid UDT
                If grdStage.Table.Rows.Contains(LastIndex) Then
                    arm_row = grdStage.Table.Rows.Find(LastIndex)
                Else
                    arm_row = grdStage.Table.NewRow
                    arm_row("Index") = LastIndex
                    grdStage.Table.Rows.Add(arm_row)
                End If

                ' Update the UDT for the row
                arm_row.BeginEdit()

                Dim col_enum As IEnumerator = grdStage.Grid.DisplayLayout.Bands(0).Columns.GetEnumerator()
                While col_enum.MoveNext()
                    Dim Column As UltraGridColumn = col_enum.Current
                    Dim colkey As String = Column.Key
                    ' Only visible, non-fixed columns are filled from the section data. The key
                    ' column is skipped by this test.
                    If Not Column.Header.Fixed AndAlso Column.IsVisibleInLayout Then

                        Dim tbl_col As DataColumn = grdStage.Table.Columns(colkey)
                        Dim colinfo As ARMGridColInfo = Column.Tag
                        route = String.Format(grdStage.ACMAttribute, LastIndex) & "." & colinfo.Tag
                        colinfo.Route = grdStage.ACMAttribute

                        If colinfo.HasUnits Then
                            val = Utilities.FormatValue(CDbl(ControlContext.resolve(route).value("CurrentUnits")))
                        Else
                            val = ControlContext.resolve(route).value
                        End If

                        ' String values go into typed Int32 or Single columns. The DataColumn
                        ' converts them, and text that won't parse throws.
                        arm_row(colkey) = val
                    End If
                End While
                ' RowChanged is raised once here rather than per column. It arrives while
                ' IsInitialising is set, so the Validate handlers skip it.
                arm_row.EndEdit()
            Next ind
            ' NextIndex comes from the last item in the set, not its largest. Sections 1, 2, 5
            ' give 6. An empty but non-Nothing set leaves LastIndex at 0, giving 1.
            grdStage.NextIndex = LastIndex + 1
        End If

        ' The stage bounds are refreshed on every populate, so a new NStage reaches the grid
        ' before the following Validate.
        hi_row = ControlContext.NStage.value
        grdStage.LowStage = 1
        grdStage.HighStage = hi_row
        grdStage.FinishInitialisation()
        grdStage.IsInitialising = False

    End Sub

    ''' <summary>
    ''' Initialise the Component Efficiency Grid
    ''' </summary>
    Private Sub InitialiseCompEff()
        Dim arm_cols As New Collection
        Dim col As ARMDataStyle

        Dim ListNames As Object = ControlContext.ComponentList.components
        If grdComp.BSTop Is Nothing Then grdComp.BSTop = Me.BSTop
        If grdComp.ControlContext Is Nothing Then grdComp.ControlContext = Me.ControlContext
        If grdComp.DataSet Is Nothing Then grdComp.DataSet = Me.DataSet

        grdComp.TableName = "CompEff"
        grdComp.FormName = Me.TreeNode.Text

        ' The table holds Index, StartStage and EndStage plus one column per component, so 4
        ' components give 7 columns. Columns are rebuilt only when the component count differs,
        ' and only the count is compared.
        If ListNames.count <> grdComp.Table.Columns.Count - 3 Then
            'Clear Table
            grdComp.Table.Rows.Clear()
            col = New ARMDataStyle("Index", "String", "0", "", "Number", "", True, False, "")
            arm_cols.Add(col, "Index")
            col = New ARMDataStyle("StartStage", "Int32", "1", "Start Stage", "NumberUpDown", "G", False, False, "StartStage")
            arm_cols.Add(col, "StartStage")
            col = New ARMDataStyle("EndStage", "Int32", "2", "End Stage", "NumberUpDown", "G", False, False, "EndStage")
            arm_cols.Add(col, "EndStage")
            For Each Name As String In ListNames
                ' Doubled quotes give literal quotes, so component WATER gets the route
                ' Effc("WATER").
                Dim route As String = "Effc(""" & Name & """)"
                col = New ARMDataStyle(Name, "Single", "1", Name, "Number", "######0.#######", False, False, route)
                arm_cols.Add(col, Name)
            Next

            grdComp.ACMIntSetName = "CompEffSec"
            grdComp.ACMAttribute = "CompEffSections({0})"
            grdComp.DataSet = Me.DataSet
            grdComp.ControlContext = Me.ControlContext
            grdComp.ACMEvents = Me.ACMEvents
            grdComp.IndexIsComponentList = False
            grdComp.AllowDeleteRow = True
            grdComp.AllowTotalsRow = False
            grdComp.AllowAddnewRow = True
            grdComp.HasSections = True
            grdComp.HasUnitsRow = False
            grdComp.CreateTableColumns(arm_cols)
            grdComp.SetPrimaryKey("Index")

            ' Fixed headers keep StartStage and EndStage in view while the component columns
            ' scroll sideways.
            Me.grdComp.Grid.DisplayLayout.UseFixedHeaders = True
            Me.grdComp.Grid.DisplayLayout.Bands(0).Override.FixedHeaderIndicator = FixedHeaderIndicator.Button
            Me.grdComp.Grid.DisplayLayout.Bands(0).Columns("StartStage").Header.Fixed = True
            Me.grdComp.Grid.DisplayLayout.Bands(0).Columns("StartStage").MinWidth = 70
            Me.grdComp.Grid.DisplayLayout.Bands(0).Columns("EndStage").Header.Fixed = True
            Me.grdComp.Grid.DisplayLayout.Bands(0).Columns("EndStage").MinWidth = 70

            For Each Name As String In ListNames
                Me.grdComp.Grid.DisplayLayout.Bands(0).Columns(Name).MinWidth = 70
            Next

            ' grdComp validity changes go to Utilities.ValidChangeHandler, not to this class's
            ' ValidChangeHandler, so they do not raise PageValidChanged from here. The handler is
            ' added only when the columns are rebuilt.
            AddHandler Me.grdComp.ValidChanged, AddressOf Utilities.ValidChangeHandler

        End If

    End Sub

    ''' <summary>
    ''' Populate the Component Efficiency Grid
    ''' </summary>
    Private Sub PopulateCompEff()
        Dim arm_row As DataRow
        Dim ind As Int32

        Dim val As String
        Dim LastIndex, hi_row As Integer
        Dim route As String


        grdComp.IsInitialising = True

        Dim EffSecsObj As Object = ControlContext.resolve(grdComp.ACMIntSetName).value
        If Not EffSecsObj Is Nothing Then
            For ind = 1 To EffSecsObj.count
                LastIndex = CInt(EffSecsObj.item(ind))

                ' NOTE: this does not add a row to the grid UDT
                If grdComp.Table.Rows.Contains(LastIndex) Then
                    arm_row = grdComp.Table.Rows.Find(LastIndex)
                Else
                    arm_row = grdComp.Table.NewRow
                    arm_row("Index") = LastIndex
                    grdComp.Table.Rows.Add(arm_row)
                End If

                ' Update the UDT for the row
                arm_row.BeginEdit()

                Dim col_enum As IEnumerator = grdComp.Grid.DisplayLayout.Bands(0).Columns.GetEnumerator()
                While col_enum.MoveNext()
                    Dim Column As UltraGridColumn = col_enum.Current
                    Dim colkey As String = Column.Key
                    ' Unlike the stage grid, this check leaves in fixed-header columns. StartStage
                    ' and EndStage are made Fixed in InitialiseCompEff, and skipping Fixed here
                    ' would leave them blank.
                    If Column.IsVisibleInLayout Then

                        Dim tbl_col As DataColumn = grdComp.Table.Columns(colkey)
                        Dim colinfo As ARMGridColInfo = Column.Tag
                        route = String.Format(grdComp.ACMAttribute, LastIndex) & "." & colinfo.Tag
                        colinfo.Route = grdComp.ACMAttribute

                        If colinfo.HasUnits Then
                            val = Utilities.FormatValue(CDbl(ControlContext.resolve(route).value("CurrentUnits")))
                        Else
                            val = ControlContext.resolve(route).value
                        End If

                        arm_row(colkey) = val
                    End If
                End While
                arm_row.EndEdit()
            Next ind

            grdComp.NextIndex = LastIndex + 1
        End If

        hi_row = ControlContext.NStage.value
        grdComp.LowStage = 1
        grdComp.HighStage = hi_row
        grdComp.FinishInitialisation()

        grdComp.IsInitialising = False
    End Sub

    ''' <summary>
    ''' Initialise info box
    ''' </summary>
    Public Overrides Sub InitialiseInfo()
        ' Chr(13) and Chr(10) put the message on two lines.
        Info.Add("lblEffType", New InfoItem("Efficiency type only allowed when" & Chr(13) & Chr(10) & "Efficiency method = Stage efficiency or Component efficiency", ErrorIconAlignment.TopRight))
    End Sub

    ''' <summary>
    ''' Initialise any needed handlers
    ''' </summary>
    Private Sub InitialiseHandlers()
        'These are used to show info text when cursor moves onto controls
        AddHandler lblEffType.EnabledChanged, AddressOf EnableLabelInfo

    End Sub

#End Region

#Region "     Control Specific routines and handlers"

#Region "      CompEff and StageEff Sections"
    ''' <summary>
    ''' Enable Stage Efficiency Grid
    ''' </summary>
    ''' <param name="state">True if grid is to be enabled</param>
    Private Sub EnableStage(ByVal state As Boolean)
        ' Hiding the grid as well as disabling it keeps it out of the page checks, which look only
        ' at enabled grids.
        grdStage.Enabled = state
        grdStage.Visible = state
    End Sub

    ''' <summary>
    ''' Enable Component Efficiency Grid
    ''' </summary>
    ''' <param name="state">True if grid is to be enabled</param>
    Private Sub EnableComponent(ByVal state As Boolean)
        grdComp.Enabled = state
        grdComp.Visible = state
    End Sub

    ''' <summary>
    ''' Efficiency Method has changed
    ''' </summary>
    Private Sub cmbEffMethod_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEffMethod.SelectedValueChanged
        Dim ctl As ComboBox = CType(sender, ComboBox)
        Select Case ctl.SelectedItem.ToString
            Case "Ideal"
                Me.lblEffType.Enabled = False
                Me.cmbEffType.Enabled = False
                Me.EnableStage(False)
                Me.EnableComponent(False)
            Case "Stage"
                Me.lblEffType.Enabled = True
                Me.cmbEffType.Enabled = True
                Me.EnableStage(True)
                Me.EnableComponent(False)
            Case "Component"
                Me.lblEffType.Enabled = True
                Me.cmbEffType.Enabled = True
                Me.EnableStage(False)
                Me.EnableComponent(True)
        End Select
        ' StringUpdate and UpdateEfficiencies run only for user changes. Validate below always
        ' runs, because showing or hiding a grid changes which errors count.
        If Not Me.isInitialising Then ' changed to prevent update during initialisation & db load (act of population may trigger indexchanged
            Utils.StringUpdate(ctl, "", False, False)
        End If
        If Not Me.isInitialising Then
            ControlContext.UpdateEfficiencies()
        End If
        Me.Validate()


    End Sub

    ''' <summary>
    ''' Efficiency Method has been entered, display help
    ''' </summary>
    Private Sub cmbEffMethod_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEffMethod.Enter
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' Efficiency Method has been left
    ''' </summary>
    Private Sub cmbEffMethod_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEffMethod.Leave
        BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' Efficiency Type has changed
    ''' </summary>
    Private Sub cmbEffType_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEffType.SelectedValueChanged
        Dim ctl As ComboBox = CType(sender, ComboBox)
        Dim ACM_obj As Object

        Select Case ctl.SelectedItem.ToString
            Case "Vaporization"
            Case "Murphree"
        End Select

        If Not Me.isInitialising Then
            ACM_obj = ControlContext.resolve(ctl.Tag)
            ' The value is written back only when it differs from the stored value, so reselecting
            ' the same type does not call UpdateEfficiencies again.
            If CStr(ACM_obj.value) <> ctl.SelectedItem Then
                Utils.StringUpdate(ctl, "", False, False)
                ControlContext.UpdateEfficiencies()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Efficiency Type has been entered, display help
    ''' </summary>
    Private Sub cmbEffType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEffType.Enter
        BSTop.ShowDescription(sender)
    End Sub

    ''' <summary>
    ''' Efficiency Type has been left
    ''' </summary>
    Private Sub cmbEffType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEffType.Leave
        BSTop.ClearHelp()
    End Sub

    ''' <summary>
    ''' A column of data in the Stage Efficiency grid table has changed
    ''' Update the column of ACM data
    ''' </summary>
    Private Sub grdStage_TableColumnChanged(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdStage.TableColumnChanged
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Set validity after a row in the Stage grid table has been added
    ''' </summary>
    Private Sub grdStage_TableRowAddComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdStage.TableRowAddComplete
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Set validity after a row in the Stage grid table has changed
    ''' </summary>
    Private Sub grdStage_TableRowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdStage.TableRowChanged
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    '''  A row in the Stage grid table has been deleted
    ''' </summary>
    Private Sub grdStage_TableRowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdStage.TableRowDeleted
        If Me.isInitialising Then Exit Sub
    End Sub

    ''' <summary>
    ''' Set validity after a row in the Stage grid table has been deleted
    ''' </summary>
    Private Sub grdStage_TableRowDeleteComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdStage.TableRowDeleteComplete
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' A column of data in the Component Efficiency grid table has changed
    ''' Update the column of ACM data
    ''' </summary>
    Private Sub grdComp_TableColumnChanged(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdComp.TableColumnChanged
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Set validity after a row in the Component grid table has been added
    ''' </summary>
    Private Sub grdComp_TableRowAddComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdComp.TableRowAddComplete
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Set validity after a row in the Component grid table has changed
    ''' </summary>
    Private Sub grdComp_TableRowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdComp.TableRowChanged
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    '''  A row in the Component grid table has been deleted
    ''' </summary>
    Private Sub grdComp_TableRowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdComp.TableRowDeleted
        If Me.isInitialising Then Exit Sub
    End Sub

    ''' <summary>
    ''' Set validity after a row in the Component grid table has been deleted
    ''' </summary>
    Private Sub grdComp_TableRowDeleteComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdComp.TableRowDeleteComplete
        If Me.isInitialising Then Exit Sub
        Me.Validate()
    End Sub

    ''' <summary>
    ''' Handle a Valid state in one of the grids changing
    ''' </summary>
    ''' <param name="sender">The grid that sent the event</param>
    Private Sub ValidChangeHandler(ByVal sender As ctlABSForm)
        Dim gr As ctlARMGridInf = CType(sender, ctlARMGridInf)
        If gr Is Me.grdStage Then
            RaiseEvent PageValidChanged(Me.tpgEfficiencies, gr.Valid)
        End If
        If gr Is Me.grdComp Then
            RaiseEvent PageValidChanged(Me.tpgEfficiencies, gr.Valid)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Deal with a change in the ACM data passed by the object framework
    ''' </summary>
    ''' <param name="var">The route to the changed data</param>
    Public Overrides Sub ACMValueChanged(ByVal var As String)
        ' Routes containing _OP( or _TIME( are ignored, matched case-insensitively. The Select
        ' Case below matches case-sensitively, and the first matching case wins.
        If Not var.ToUpper.Contains("_OP(") And Not var.ToUpper.Contains("_TIME(") Then
            Select Case var
                Case Me.ACMValidAtt
                    ValidAttHandler(var)
                Case "NStage"
                    ' Both grids are repopulated to take the new stage bounds, then the page is
                    ' checked against them.
                    PopulateStageEff()
                    PopulateCompEff()
                    Me.Validate()
                Case "EffMethod"
                    ' A method change reloads the type list.
                    Utils.InitialiseCombo(cmbEffType, "", Nothing)
            End Select
        End If
    End Sub

    Public Overrides Function Validate() As Boolean
        Dim state As EventArgs = New System.EventArgs
        ' Calling the Validated handler directly runs the page checks without the tab control
        ' losing focus.
        tabEfficiencies_Validated(tabEfficiencies, state)
        MyBase.Validate()
        Return Valid
    End Function

    ''' <summary>
    ''' This deals with trapping NStage being changed. When this changes we need to check that that no existing blocks would be out of bounds
    ''' </summary>
    Private Sub NStageChangeHandler(ByVal att As String)
        Dim NStage As Integer
        Dim cur_EfficienciesValid, new_EfficienciesValid As Boolean
        Dim index As Object
        Dim index_string, route As String
        Dim loc_index As Integer


        new_EfficienciesValid = True
        NStage = ControlContext.resolve(att).value
        cur_EfficienciesValid = ControlContext.EfficienciesValid.value

        index = ControlContext.StageEffSec.value
        For Each index_string In index
            route = String.Format("StageEffSections({0})", index_string)
            loc_index = ControlContext.resolve(route).StartStage.value
            Dim end_index As Integer = ControlContext.resolve(route).EndStage.value
            If loc_index > NStage Then new_EfficienciesValid = False
            If end_index > NStage Then new_EfficienciesValid = False
        Next

        index = ControlContext.CompEffSec.value
        For Each index_string In index
            route = String.Format("CompEffSections({0})", index_string)
            loc_index = ControlContext.resolve(route).StartStage.value
            Dim end_index As Integer = ControlContext.resolve(route).EndStage.value
            If loc_index > NStage Then new_EfficienciesValid = False
            If end_index > NStage Then new_EfficienciesValid = False
        Next

        If cur_EfficienciesValid <> new_EfficienciesValid Then ControlContext.EfficienciesValid.value = new_EfficienciesValid
    End Sub

#End Region

#Region "    Handlers for tabctl and tabpages"
    ''' <summary>
    ''' Tab Control has been validated, Validate all pages
    ''' </summary>
    Private Sub tabEfficiencies_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabEfficiencies.Validated
        ' ErrorMsg is cleared first so messages do not pile up across validations. An empty result
        ' clears the shown help.
        ErrorMsg = ""
        tpgEfficiencies_Validated(tpgEfficiencies, e)

        BSTop.ShowHelp(ErrorMsg)
    End Sub

    ''' <summary>
    ''' Tab page has been validated, validate all engineering following item
    ''' </summary>
    ''' <remarks>Applies only to this form as of 8.1.196</remarks>
    Private Sub tpgEfficiencies_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgEfficiencies.Validated

        ' Validate all the items in this form, table and set the tabpage Valid state correctly

        ' Collect the current Valid state from each control so that the state is correctly set on entry to this form.  This is done
        ' by calling the Validate function on each control.
        Dim valid_state As Boolean = True
        Dim NStage As Integer

        NStage = ControlContext.NStage.value

        ' Get the current Valid state
        Dim cur_ValidState As Boolean = Utils.PageValidP(sender)

        ' After a method is chosen, cmbEffMethod leaves at most one grid enabled. With Ideal,
        ' neither grid is checked, valid_state stays True and any error text is left out.
        If Me.grdStage.Enabled Then
            valid_state = Me.grdStage.Validate
            If Me.grdStage.Visible Then
                AppendMsg(Me.grdStage.ErrorMsg)
                ' An empty message clears any icon left from an earlier check.
                If Me.grdStage.ErrorMsg = "" Then
                    ErrProvider.SetError(Me.grdStage, "")
                Else
                    ErrProvider.SetError(Me.grdStage, Me.grdStage.ErrorMsg)
                End If
            End If
        End If

        If Me.grdComp.Enabled Then
            valid_state = Me.grdComp.Validate
            If Me.grdComp.Visible Then
                AppendMsg(Me.grdComp.ErrorMsg)
                If Me.grdComp.ErrorMsg = "" Then
                    ErrProvider.SetError(Me.grdComp, "")
                Else
                    ErrProvider.SetError(Me.grdComp, Me.grdComp.ErrorMsg)
                End If
            End If
        End If

        ' Update validity state if necessary
        If cur_ValidState <> valid_state Then
            ' The event is raised only on a change from the state Utils.PageValidP reports for the
            ' page.
            RaiseEvent PageValidChanged(sender, valid_state)
        End If

    End Sub

#End Region

#Region "    Help handling"

    ''' <summary>
    ''' Handle Help Request from tabEfficiencies
    ''' Display the page of the help relating to the selected tab
    ''' </summary>
    Private Sub HH_tabEfficiencies(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabEfficiencies.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tabEfficiencies, Me.HelpProviderEfficiencies)
    End Sub
    ''' <summary>
    ''' Handle Help Request from tpgEfficiencies
    ''' Display the page of the help relating to the selected tab
    ''' </summary>
    Private Sub HH_tpgEfficiencies(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgEfficiencies.HelpRequested
        Utilities.callHTMLHelp(Me.ControlContext, Me.tpgEfficiencies, Me.HelpProviderEfficiencies)
    End Sub


#End Region
End Class
