' Edits the external charge stream settings of a form: a group of stream fields and a grid of
' additional feeds held in a DataTable named AddFeeds. When enabled, InitialiseFields sets the
' group's enabled state from the primary charge stream and builds the grid table if the DataSet
' lacks it. It then fills one row per entry of the SecondaryChargeStreams set, read through
' ControlContext, and validates once. Validation runs from the tab to the streams page, which
' checks how many streams feed the pot charge port. Edits revalidate only while isInitialising is
' false, and flow-basis ACM changes go to a shared handler.
Imports System.Object

Imports System.Windows.Forms
Imports System.Drawing


Friend Class ctlExternalChargeStreams
    Inherits ctlABSForm

#Region "Events"

    Public Event ValidChanged(ByVal sender As ctlABSForm)
    ''' <summary>
    ''' Raised by tpgStreams_Validated only when page validity differs from what Utils.PageValidP
    ''' reported before the check.
    ''' </summary>
    Public Event PageValidChanged(ByVal sender As TabPage, ByVal state As Boolean)

#End Region

#Region "Initialisation"

    Sub New()
        MyBase.new()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Does nothing unless IsEnabled is True.
    ''' </summary>
    Overrides Sub InitialiseFields()

        If IsEnabled = True Then

            ' Held True through base initialisation and population so the grid and combo change
            ' handlers skip Validate; cleared only after the single explicit Validate below.
            isInitialising = True
            MyBase.InitialiseFields()

            grdAddFeeds.IsInitialising = True

            If ControlContext.PrimaryChargeStream.value = "<none>" Then
                grpChargeStreams.Enabled = False
            Else
                grpChargeStreams.Enabled = True
            End If

            Utils.InitialiseTextString(txtStreamName, "", Nothing)
            Utils.InitialiseCombo(cmbFlowRateBasis, "", Nothing)

            'Add feeds grid
            If Me.DataSet.Tables.Contains("AddFeeds") = False Then
                ' Skipped once the DataSet holds an AddFeeds table, so a repeat call keeps the
                ' existing columns and only refreshes row values.
                InitialiseAddFeeds()
            End If

            PopulateAddFeeds()

            ' Removing before adding keeps the base handler attached once, however often
            ' InitialiseFields runs.
            RemoveHandler Me.PageValidChanged, AddressOf MyBase.PageValidChangedHandler
            AddHandler Me.PageValidChanged, AddressOf MyBase.PageValidChangedHandler

            Validate()

            grdAddFeeds.IsInitialising = False
            isInitialising = False
        End If

    End Sub

    ''' <summary>
    ''' Gives the grid this control's context, data set and events where it has none, gives it a new
    ''' table and defines four columns keyed on Index.
    ''' </summary>
    Private Sub InitialiseAddFeeds()
        Dim colInfo As New Collection
        Dim aCol As ARMDataStyle

        'Set up data structures
        If grdAddFeeds.BSTop Is Nothing = True Then grdAddFeeds.BSTop = BSTop
        If grdAddFeeds.ControlContext Is Nothing Then grdAddFeeds.ControlContext = ControlContext
        If grdAddFeeds.DataSet Is Nothing Then grdAddFeeds.DataSet = DataSet
        grdAddFeeds.Table = Nothing
        grdAddFeeds.Table = New DataTable
        grdAddFeeds.TableName = "AddFeeds"
        grdAddFeeds.FormName = TreeNode.Text
        ' Rows come only from the ACM set, so the user can neither add nor delete them.
        grdAddFeeds.AllowAddnewRow = False
        grdAddFeeds.AllowDeleteRow = False
        grdAddFeeds.HasUnitsRow = False
        grdAddFeeds.IndexIsComponentList = True


        'Setup column information
        aCol = New ARMDataStyle("Index", "String", CStr(0), "Stream", "Number", "", False, False, "")
        colInfo.Add(aCol, "Index")

        aCol = New ARMDataStyle("ChargeStage", "Int32", CStr(10), "Charge Stage", "NumberUpDown", "G", False, False, "")
        colInfo.Add(aCol, "ChargeStage")

        aCol = New ARMDataStyle("ChargeConv", "String", "On-Stage", "Feed Convention", "Combo", "", False, False, "")
        colInfo.Add(aCol, "ChargeConv")

        aCol = New ARMDataStyle("AddChargeFlowBasis", "String", "Mole", "Flow Rate Basis", "Combo", "", False, False, "")
        colInfo.Add(aCol, "AddChargeFlowBasis")

        grdAddFeeds.ACMSetName = "SecondaryChargeStreams"
        grdAddFeeds.ACMAttribute = ""
        grdAddFeeds.DataSet = DataSet
        grdAddFeeds.ControlContext = ControlContext
        grdAddFeeds.ACMEvents = ACMEvents

        ' Columns must exist before SetPrimaryKey, and PopulateAddFeeds relies on that key for
        ' Rows.Contains and Rows.Find.
        grdAddFeeds.CreateTableColumns(colInfo)
        grdAddFeeds.SetPrimaryKey("Index")

        'Route data changes through the common handler
        AddHandler grdAddFeeds.ValidChanged, AddressOf Utilities.ValidChangeHandler
    End Sub

    ''' <summary>
    ''' Reads the stream identifiers, turns each column into a route template, then writes one
    ''' resolved value per visible column into each stream's row.
    ''' </summary>
    Private Sub PopulateAddFeeds()

        Dim values As Object
        Dim index As Int32
        Dim row_idx As String

        Dim aRow As DataRow
        Dim route As String = Nothing
        Dim aColInfo As ARMGridColInfo
        Dim tmpVal As String
        Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim colName As String
        Dim aTable As DataTable

        ' Accessed with 1-based item indexes and count below; Nothing leaves the table unchanged.
        values = ControlContext.resolve(grdAddFeeds.ACMSetName).value

        aTable = grdAddFeeds.Table

        For Each col In grdAddFeeds.Grid.DisplayLayout.Bands(0).Columns
            aColInfo = col.Tag
            Select Case col.Key
                Case "ChargeStage", "ChargeConv", "AddChargeFlowBasis"
                    ' Builds a template such as ChargeStage("{0}"); for stream S2, String.Format
                    ' later gives ChargeStage("S2").
                    aColInfo.Route = col.Key & "(""{0}"")"
                Case Else
            End Select
        Next

        If Not (values Is Nothing) Then
            For index = 1 To values.count
                row_idx = values.item(index)

                ' An existing row for the identifier is updated in place, so repeat population
                ' never duplicates rows.
                If aTable.Rows.Contains(row_idx) Then
                    aRow = aTable.Rows.Find(row_idx)
                Else
                    aRow = aTable.NewRow
                    aRow("Index") = row_idx
                    aTable.Rows.Add(aRow)
                End If
                ' BeginEdit and EndEdit group the column writes of one row into a single change.
                aRow.BeginEdit()
                For Each col In grdAddFeeds.Grid.DisplayLayout.Bands(0).Columns
                    ' The column name is looked up by position, so grid column order must match
                    ' table column order.
                    colName = aTable.Columns(col.Index).ColumnName
                    ' Fixed-header and hidden columns are neither filled nor given combo lists.
                    If Not col.Header.Fixed AndAlso col.IsVisibleInLayout Then

                        Select Case colName
                            Case "Index"
                                tmpVal = row_idx
                                ' The Index cell shows the stream identifier and cannot be edited.
                                col.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                            Case Else
                                aColInfo = col.Tag
                                route = String.Format(aColInfo.Route, row_idx)
                                tmpVal = CStr(ControlContext.resolve(route).value)
                        End Select
                        aRow.Item(colName) = tmpVal
                        ' Combo lists are set from the first stream's route only and serve the
                        ' whole column.
                        If index = 1 And (colName = "ChargeConv" Or colName = "AddChargeFlowBasis") Then
                            grdAddFeeds.SetColumnComboList(col, route)
                        End If
                    End If
                Next
                aRow.EndEdit()
            Next
        End If
        ' Widths are set after FinishInitialisation, with auto-fit off so they hold.
        grdAddFeeds.FinishInitialisation()
        grdAddFeeds.Grid.DisplayLayout.Bands(0).Columns("Index").Width = 100
        grdAddFeeds.Grid.DisplayLayout.Bands(0).Columns("ChargeStage").Width = 80
        grdAddFeeds.Grid.DisplayLayout.Bands(0).Columns("ChargeConv").Width = 100
        grdAddFeeds.Grid.DisplayLayout.Bands(0).Columns("AddChargeFlowBasis").Width = 100
        grdAddFeeds.Grid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
    End Sub

#End Region

#Region "Validation"

    ''' <summary>
    ''' Runs the tab checks, which fill ErrorMsg and show it, then the base validation; returns the
    ''' Valid property.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Dim e As New System.EventArgs

        TabExternalChargeStreams_Validated(TabExternalChargeStreams, e)
        Validate = MyBase.Validate
        Return Valid

    End Function

    ''' <summary>
    ''' ErrorMsg is cleared first because AppendMsg only adds to it.
    ''' </summary>
    Private Sub TabExternalChargeStreams_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabExternalChargeStreams.Validated

        'Reset the error message
        ErrorMsg = ""

        tpgStreams_Validated(tpgStreams, e)

        BSTop.ShowHelp(ErrorMsg)

    End Sub

    ''' <summary>
    ''' The local Valid hides the member of that name and stays True when external streams are not
    ''' used.
    ''' </summary>
    Private Sub tpgStreams_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgStreams.Validated

        Dim Valid As Boolean = True
        Dim isPreValid As Boolean

        isPreValid = Utils.PageValidP(CType(sender, TabPage))

        If ControlContext.UseExternalStreams.value Then

            'Check if a Charge is specified.
            If ControlContext.In_Charge.Connection.count = 0 Then

                Valid = False

                Dim error_msg As String

                error_msg = "Pot charge must be specified."

                Me.ErrProvider.SetError(Me.txtStreamName, error_msg)
                Me.AppendMsg(error_msg)

            ElseIf ControlContext.In_Charge.Connection.count > 1 Then

                Valid = False

                Dim error_msg As String

                error_msg = "Only one stream can be connected to the Pot Charge port."

                Me.ErrProvider.SetError(Me.txtStreamName, error_msg)
                Me.AppendMsg(error_msg)

            Else
                Dim error_msg As String
                error_msg = ""

                Me.ErrProvider.setError(Me.txtStreamName, error_msg)
            End If

        End If


        ' For example, a page that was valid and now has no charge connection raises the event
        ' with False; an unchanged state raises nothing.
        If isPreValid <> Valid Then

            'Raise Page Valid changed event
            RaiseEvent PageValidChanged(CType(sender, TabPage), Valid)

        End If

    End Sub

#End Region

#Region "Control Event Handlers"

    ''' <summary>
    ''' Grid edits revalidate only after initialisation, not while rows are being filled.
    ''' </summary>
    Private Sub grdAddFeeds_TableColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdAddFeeds.TableColumnChanged

        If isInitialising = False Then
            Validate()
        End If

    End Sub

    Private Sub grdAddFeeds_TableRowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdAddFeeds.TableRowChanged

        If isInitialising = False Then
            Validate()

        End If

    End Sub

    ''' <summary>
    ''' The selected value is stored through Utils.StringUpdate before validation.
    ''' </summary>
    Private Sub cmbFlowRateBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFlowRateBasis.SelectedValueChanged

        Dim objCombo As ComboBox
        objCombo = CType(sender, ComboBox)

        If isInitialising = False Then

            Utils.StringUpdate(objCombo, "", False, False)
            Validate()
        End If

    End Sub
    ''' <summary>
    ''' Help text appears while the combo has focus and is cleared when focus leaves.
    ''' </summary>
    Private Sub cmbFlowRateBasis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFlowRateBasis.Enter

        BSTop.ShowDescription(CType(sender, Control))
    End Sub

    Private Sub cmbFlowRateBasis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFlowRateBasis.Leave
        BSTop.ClearHelp()
    End Sub

#End Region

#Region "ACM Event Handlers"

    ''' <summary>
    ''' Names are matched uppercase, so case does not matter; a name containing _OP( or _TIME( is
    ''' ignored even if it also names a flow basis.
    ''' </summary>
    Public Overrides Sub ACMValueChanged(ByVal var As String)

        'Ignore unconfirmed Op or Time sets.
        If Not (var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(")) Then
            If var.ToUpper.Contains("ADDCHARGEFLOWBASIS") = True Or var.ToUpper.Contains("PRIMARYCHARGEFLOWBASIS") = True Then
                Utils.FlowBasisHandler(var)

            End If
        End If

    End Sub

#End Region

End Class
