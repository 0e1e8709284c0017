' Edits a column's pressure and holdup settings: condenser pressures, an optional stage 2
' pressure, a pressure-drop specification with its matching input, reflux drum holdup, and a grid
' of holdups per stage section. InitialiseFields loads every field from ControlContext through the
' Utils helpers, builds the "StageHoldups" grid table once with InitialiseStageHoldups and fills
' it with PopulateStageHoldup. Change handlers pass edited controls to the Utils update helpers
' and then call Validate, which runs the pressure page and holdups page checks and shows the
' collected messages through BSTop. The shared isInitialising flag is raised while fields are
' loaded, so handlers fired by loading neither write back nor validate. ACMValueChanged and
' ACMUnitChanged react to changes made to the model from elsewhere.
Imports System.Text.RegularExpressions
Imports SharedDataPress
''' <summary>
''' ComClassAttribute takes the class, interface and events identifiers from the constants below, so
''' COM clients see this control under those fixed identities.
''' </summary>
<ComClass(ctlPressureHoldups.ClassId, ctlPressureHoldups.InterfaceId, ctlPressureHoldups.EventsId)> _
Public Class ctlPressureHoldups
	Inherits ctlABSForm

#Region "COM GUIDs"
	''' <summary>
	''' Changing any of these three identifiers changes the COM registration that existing clients
	''' bind to.
	''' </summary>
	Public Const ClassId As String = "0983502B-AF51-44cc-9DBE-2858792DD233"
	Public Const InterfaceId As String = "6276DF04-69CD-421d-B642-C6E98D378349"
	Public Const EventsId As String = "60634EBB-F428-47f5-BDBF-AD95B7FA90DC"
#End Region

	Public Event ValidChanged(ByVal sender As System.Windows.Forms.UserControl)
	''' <summary>
	''' Raised with a tab page and its new validity only when a page check finds a validity
	''' different from what Utils.PageValidP reported before it, and by ValidChangeHandler for the
	''' holdups grid; InitialiseFields wires it to the base PageValidChangedHandler.
	''' </summary>
	Public Event PageValidChanged(ByVal sender As System.Windows.Forms.TabPage, ByVal state As Boolean)

	Public Sub New()
		MyBase.New()
		' Designer setup can fire selection and checked-change handlers; with the flag raised they
		' skip their Utils updates and validation.
		isInitialising = True
		InitializeComponent()
		isInitialising = False
	End Sub

#Region "Overrides and Initialisation"
	''' <summary>
	''' Does nothing when the control is disabled or the configuration is "Pot", so in that case no
	''' field is loaded and the grid table is never built. Both the form and grid flags are raised
	''' for the whole load so their change handlers stay quiet until the final Validate.
	''' </summary>
	Public Overrides Sub InitialiseFields()
		If Not IsEnabled OrElse ControlContext.Configuration.value = "Pot" Then Exit Sub
		isInitialising = True
		grdHoldups.IsInitialising = True
		MyBase.InitialiseFields()
		HelpProviderPressureHoldups.HelpNamespace = ABDHelpProvider.HelpNamespace

		Utils.InitialiseText(txtCondenserPressure, "", Nothing)
		Utils.InitialiseUnitsCombo(cmbCondenserPressureUOM, "")
		' The regex has no anchors, so any condenser type containing "2nd condenser" loads and
		' enables the second pressure; any other type only disables its label, text box and units
		' combo.
		If Regex.IsMatch(ControlContext.condenser.CondenserType.value, "2nd condenser") Then
			Utils.InitialiseText(txtCondenserPressure2, "", Nothing)
			Utils.InitialiseUnitsCombo(cmbCondenserPressureUOM2, "")
			Call EnableCondenserPressure2(True)
		Else : Call EnableCondenserPressure2(False)
		End If
		' With two stages or fewer, the stage 2 fields are not loaded. Disabling and unchecking
		' the box also disables its text box and units combo through
		' chkStage2Pressure_EnabledChanged and chkStage2Pressure_CheckedChanged.
		If ControlContext.NStage.value > 2 Then
			Utils.InitialiseCheckBoxTrueFalse(chkStage2Pressure, "")
			Utils.InitialiseText(txtStage2Pressure, "", Nothing)
			Utils.InitialiseUnitsCombo(cmbStage2PressureUOM, "")
		Else
			chkStage2Pressure.Enabled = False
			chkStage2Pressure.Checked = False
		End If

		Utils.InitialiseText(txtCondenserInletDiameter, "", Nothing)
		Utils.InitialiseUnitsCombo(cmbCondenserInletDiameterUOM, "")
		Utils.InitialiseCombo(cmbDPSpec, "", Nothing)
		Utils.InitialiseText(txtPotPressure, "", Nothing)
		Utils.InitialiseUnitsCombo(cmbPotPressureUOM, "")
		Utils.InitialiseText(txtStageDP, "", Nothing)
		Utils.InitialiseUnitsCombo(cmbStageDPUOM, "")
		Utils.InitialiseText(txtColumnDP, "", Nothing)
		Utils.InitialiseUnitsCombo(cmbColumnDPUOM, "")
		' Loaded before PopulateStageHoldup, which reads this combo's selection to choose the
		' model attribute behind the Holdup column.
		Utils.InitialiseCombo(cmbHoldupBasis, "", Nothing)
		' The reflux holdup is loaded only when the model reports a reflux drum as "Yes".
		If ControlContext.refluxdrum.value = "Yes" Then
			Utils.InitialiseText(txtRefluxLiquidHoldup, "", Nothing)
			Utils.InitialiseUnitsCombo(cmbRefluxLiquidHoldupUOM, "")
		End If
		' The table is built only the first time for this DataSet; later calls reuse the existing
		' "StageHoldups" table and only refill it.
		If Not DataSet.Tables.Contains("StageHoldups") Then Call InitialiseStageHoldups()
		Call PopulateStageHoldup()
		' With exactly two stages, PopulateStageHoldup sets HighStage to 1, below LowStage 2, so
		' there is no stage range to edit and the grid is disabled.
		If ControlContext.NStage.value = 2 Then grdHoldups.Enabled = False

		' Loaded after the fields whose enabled state it controls, so if its change handler runs,
		' the DP specification and grid are already set up.
		Utils.InitialiseCombo(cmbPressureProfile, "", Nothing)
		' Removing before adding keeps a single subscription when InitialiseFields runs more than
		' once.
		RemoveHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
		AddHandler PageValidChanged, AddressOf MyBase.PageValidChangedHandler
		' Runs both page checks on the freshly loaded values so error icons and page validity are
		' correct before the flags are lowered.
		Me.Validate()
		grdHoldups.IsInitialising = False
		isInitialising = False
	End Sub
	''' <summary>
	''' Configures the holdups grid and defines its four columns, each added to a Collection under
	''' its column name for CreateTableColumns. The model paths are built from ACMAttribute, a
	''' format string filled with a section index taken from the set named by ACMIntSetName. The
	''' Holdup column's attribute is chosen later by PopulateStageHoldup.
	''' </summary>
	Private Sub InitialiseStageHoldups()
		Dim colHoldups As New Collection
		Dim tmpStyle As ARMDataStyle
		' The grid keeps any BSTop, ControlContext and DataSet it already has; DataSet and
		' ControlContext are assigned again below regardless.
		If grdHoldups.BSTop Is Nothing Then grdHoldups.BSTop = BSTop
		If grdHoldups.ControlContext Is Nothing Then grdHoldups.ControlContext = ControlContext
		If grdHoldups.DataSet Is Nothing Then grdHoldups.DataSet = DataSet
		grdHoldups.TableName = "StageHoldups"
		grdHoldups.FormName = TreeNode.Text
		grdHoldups.HasUnitsRow = True
		grdHoldups.AllowIndexEdit = True
		grdHoldups.AllowAddnewRow = True
		grdHoldups.AllowDeleteRow = True
		' Index is the key column; StartStage and EndStage are Int32 columns edited with an
		' up-down control, and Holdup is a Single column.
		tmpStyle = New ARMDataStyle("Index", "String", 0, "", "Number", "", True, False, "")
		colHoldups.Add(tmpStyle, "Index")
		tmpStyle = New ARMDataStyle("StartStage", "Int32", 2, "Start Stage", "NumberUpDown", "##0", False, False, "StartStage")
		colHoldups.Add(tmpStyle, "StartStage")
		tmpStyle = New ARMDataStyle("EndStage", "Int32", 2, "End Stage", "NumberUpDown", "##0", False, False, "EndStage")
		colHoldups.Add(tmpStyle, "EndStage")
		tmpStyle = New ARMDataStyle("Holdup", "Single", 1.0#, "Stage Holdup", "Number", "######0.#######", False, True, "")
		colHoldups.Add(tmpStyle, "Holdup")
		grdHoldups.ACMIntSetName = "HoldupSec"
		' "{0}" is replaced with a section index, so index 3 gives "HoldupSections(3)".
		grdHoldups.ACMAttribute = "HoldupSections({0})"
		grdHoldups.DataSet = DataSet
		grdHoldups.ControlContext = ControlContext
		grdHoldups.ACMEvents = ACMEvents
		grdHoldups.HasSections = True
		grdHoldups.CreateTableColumns(colHoldups)
		' A primary key on Index lets PopulateStageHoldup and UpdateHoldupUnits locate a section's
		' row with Rows.Contains and Rows.Find.
		grdHoldups.SetPrimaryKey("Index")
		' This method also runs from cmbHoldupBasis_SelectedValueChanged, so the handler is
		' removed first to avoid a second subscription.
		RemoveHandler grdHoldups.ValidChanged, AddressOf ValidChangeHandler
		AddHandler grdHoldups.ValidChanged, AddressOf ValidChangeHandler
	End Sub

	''' <summary>
	''' Refills the holdups grid from the model in three steps. It retargets the Holdup column to
	''' the attribute for the current holdup basis, writes the units into row 0, and then finds or
	''' adds one row per section index and copies each visible column's value from the model. It
	''' ends by setting the next index for new rows and the allowed stage range.
	''' </summary>
	Private Sub PopulateStageHoldup()
		Dim i As Integer, value As Object, numElements As Integer
		Dim rowStageHoldup As DataRow
		Dim datacolum As Infragistics.Win.UltraWinGrid.UltraGridColumn
		Dim gridcolString As String
		Dim colInfo As ARMGridColInfo, strValue As String
		Dim lowestStage As Integer, strUnitsCode As String, strStageAttribute As String, stageIndex As Integer
		grdHoldups.IsInitialising = True
		datacolum = grdHoldups.Grid.DisplayLayout.Bands(0).Columns("Holdup")
		colInfo = CType(datacolum.Tag, ARMGridColInfo)
		' Mass, Mole and Volume map to HoldupMass, HoldupMole and HoldupVol; any other selection
		' leaves the column's previous Tag in place.
		Select Case cmbHoldupBasis.SelectedItem.ToString
			Case "Mass" : colInfo.Tag = "HoldupMass"
			Case "Mole" : colInfo.Tag = "HoldupMole"
			Case "Volume" : colInfo.Tag = "HoldupVol"
		End Select
		' The "HoldupSec" set holds the section indices; its elements are read as strings in the
		' units loop and as integers in the row loop below.
		value = ControlContext.resolve(grdHoldups.ACMIntSetName).value
		' Only the first element of the set is used: isFirstUnits stops the loop from doing more
		' after it. For a set {1, 3}, the units come from "HoldupSections(1)" alone.
		If grdHoldups.HasUnitsRow Then
			Dim isFirstUnits As Boolean = False
			For Each tempstrunit As String In value
				If Not isFirstUnits Then
					' An empty table gets a units row with an empty Index and null cells; a
					' non-empty table is taken to hold its units in row 0 already.
					If grdHoldups.Table.Rows.Count = 0 Then
						rowStageHoldup = grdHoldups.Table.NewRow
						rowStageHoldup("Index") = String.Empty
						rowStageHoldup("StartStage") = DBNull.Value
						rowStageHoldup("EndStage") = DBNull.Value
						rowStageHoldup("Holdup") = DBNull.Value
						grdHoldups.Table.Rows.Add(rowStageHoldup)
					End If
					'First row holds the units
					rowStageHoldup = grdHoldups.Table.Rows(0)
					colInfo.Route = grdHoldups.ACMAttribute
					grdHoldups.CreateUnitsSet(datacolum, tempstrunit)
					If colInfo.HasUnits Then
						' Route has no attribute suffix here, so the units are read from
						' "HoldupSections(1)" itself rather than from its holdup attribute.
						gridcolString = String.Format(colInfo.Route, tempstrunit)
						strUnitsCode = ControlContext.resolve(gridcolString).units("CurrentUnits")
						rowStageHoldup(datacolum.Key) = strUnitsCode
					Else : rowStageHoldup(datacolum.Key) = DBNull.Value
					End If
					isFirstUnits = True
				End If
			Next
		End If

		If Not value Is Nothing Then
			' The set is indexed from 1 to count, in the style of a Visual Basic Collection.
			numElements = value.count
			For i = 1 To numElements
				stageIndex = value.item(i)

				' An existing row for the index is updated in place, so repeated calls do not
				' duplicate sections.
				If grdHoldups.Table.Rows.Contains(stageIndex) Then
					rowStageHoldup = grdHoldups.Table.Rows.Find(stageIndex)
				Else
					rowStageHoldup = grdHoldups.Table.NewRow
					rowStageHoldup("Index") = stageIndex
					grdHoldups.Table.Rows.Add(rowStageHoldup)
				End If
				' Between BeginEdit and EndEdit, the row's RowChanged notification is raised once
				' at EndEdit rather than after each cell assignment.
				rowStageHoldup.BeginEdit()
				For Each datacolum In grdHoldups.Grid.DisplayLayout.Bands(0).Columns
					gridcolString = datacolum.Key
					' Columns with a fixed header and columns hidden in the layout are not read
					' from the model.
					If Not datacolum.Header.Fixed Then
						If datacolum.IsVisibleInLayout Then 'Get the column info from the table
							Dim tmp As Object
							tmp = grdHoldups.Table.Columns(gridcolString)
							colInfo = CType(datacolum.Tag, ARMGridColInfo)
							' With stageIndex 3 and a Mass basis, the Holdup column reads
							' "HoldupSections(3).HoldupMass".
							strStageAttribute = String.Format(grdHoldups.ACMAttribute, stageIndex) & "." & colInfo.Tag
							colInfo.Route = grdHoldups.ACMAttribute
							' Values with units are read in the current units and formatted by
							' Utilities.FormatValue; the others are stored as the model returns
							' them.
							If colInfo.HasUnits Then
								strValue = Utilities.FormatValue(ControlContext.resolve(strStageAttribute).value("CurrentUnits"))
							Else
								strValue = ControlContext.resolve(strStageAttribute).value
							End If
							rowStageHoldup.Item(gridcolString) = strValue
						End If
					End If
				Next
				rowStageHoldup.EndEdit()
			Next
			' New rows continue after the last index in the set: {1, 2, 4} gives 5. An empty set
			' leaves stageIndex at 0, which gives 1.
			grdHoldups.NextIndex = stageIndex + 1
		End If
		' Despite its name, this holds NStage - 1, which becomes the highest stage a section may
		' use: 10 stages allow stages 2 to 9.
		lowestStage = ControlContext.NStage.value - 1
		grdHoldups.LowStage = 2
		grdHoldups.HighStage = lowestStage
		grdHoldups.FinishInitialisation()
		grdHoldups.Grid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
	End Sub
	''' <summary>
	''' Each key is a control name, and each message tells the user when that control is enabled;
	''' the keys match the controls hooked in InitialiseHandlers.
	''' </summary>
	Public Overrides Sub InitialiseInfo()
		Info.Add("txtStage2Pressure", New InfoItem("Stage 2 pressure only allowed when" + vbCrLf + _
						"Specify stage 2 pressure checked", System.Windows.Forms.ErrorIconAlignment.TopLeft))
		Info.Add("lblCondenserInletDiameter", New InfoItem("Condenser inlet diameter only allowed when" + vbCrLf + _
						"Pressure profile and holdups = Calculated", System.Windows.Forms.ErrorIconAlignment.TopRight))
		Info.Add("lblPotPressure", New InfoItem("Pot pressure only allowed when" + vbCrLf + _
						"Pressure drop specification = Pot pressure", System.Windows.Forms.ErrorIconAlignment.TopRight))
		Info.Add("lblStageDP", New InfoItem("Stage pressure drop only allowed when" + vbCrLf + _
						"Pressure drop specification = Stage pressure drop", System.Windows.Forms.ErrorIconAlignment.TopRight))
		Info.Add("lblColumnDP", New InfoItem("Column pressure drop only allowed when" + vbCrLf + _
						"Pressure drop specification = Column pressure drop", System.Windows.Forms.ErrorIconAlignment.TopRight))
		Info.Add("lblHoldupBasis", New InfoItem("Holdup basis and stage holdup table only allowed when" + vbCrLf + _
						"Pressure profile and holdups = Fixed", System.Windows.Forms.ErrorIconAlignment.TopRight))
		Info.Add("lblRefluxLiquidHoldup", New InfoItem("Reflux drum liquid holdup only allowed when" + vbCrLf + _
						"Reflux drum required checked on Setup form", System.Windows.Forms.ErrorIconAlignment.TopRight))
	End Sub
	''' <summary>
	''' Sends EnabledChanged from the same controls keyed in InitialiseInfo to the base handlers
	''' EnableTextBoxInfo and EnableLabelInfo.
	''' </summary>
	Private Sub InitialiseHandlers()
		AddHandler txtStage2Pressure.EnabledChanged, AddressOf EnableTextBoxInfo
		AddHandler lblCondenserInletDiameter.EnabledChanged, AddressOf EnableLabelInfo
		AddHandler lblPotPressure.EnabledChanged, AddressOf EnableLabelInfo
		AddHandler lblStageDP.EnabledChanged, AddressOf EnableLabelInfo
		AddHandler lblColumnDP.EnabledChanged, AddressOf EnableLabelInfo
		AddHandler lblHoldupBasis.EnabledChanged, AddressOf EnableLabelInfo
		AddHandler lblRefluxLiquidHoldup.EnabledChanged, AddressOf EnableLabelInfo
	End Sub

#End Region

#Region "Controls"
	''' <summary>
	''' The stage 2 checkbox stays disabled with two stages or fewer, whatever the state. When
	''' enabling, the DP inputs are shown again to match the current specification. When disabling,
	''' cmbDPSpec_EnabledChanged hides all three inputs.
	''' </summary>
	Private Sub EnableFixedFields(ByVal state As Boolean)
		'Enable fields that should only be enabled if pressure profile is Fixed
		If ControlContext.NStage.value > 2 Then
			chkStage2Pressure.Enabled = state
		Else
			chkStage2Pressure.Enabled = False
		End If
		lblDPSpec.Enabled = state
		cmbDPSpec.Enabled = state
		If state Then Call EnableDPInputs(cmbDPSpec.SelectedItem)
	End Sub
	Private Sub EnableCalculatedFields(ByVal state As Boolean)
		'Enable fields that should only be enabled if pressure profile is Calculated
		lblCondenserInletDiameter.Enabled = state
		txtCondenserInletDiameter.Enabled = state
		cmbCondenserInletDiameterUOM.Enabled = state
	End Sub
	''' <summary>
	''' Switches the second condenser's label, text box and units combo on or off together.
	''' </summary>
	Private Sub EnableCondenserPressure2(ByVal state As Boolean)
		' condenser pressure for the 2nd condenser has been defined.
		lblCondenserPressure2.Enabled = state
		txtCondenserPressure2.Enabled = state
		cmbCondenserPressureUOM2.Enabled = state
	End Sub
	''' <summary>
	''' Only disabling is passed on to the value fields; when the box is enabled again,
	''' CheckedChanged decides whether they are usable.
	''' </summary>
	Private Sub chkStage2Pressure_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStage2Pressure.EnabledChanged
		If Not CType(sender, System.Windows.Forms.CheckBox).Enabled Then
			txtStage2Pressure.Enabled = False
			cmbStage2PressureUOM.Enabled = False
		End If
	End Sub
	''' <summary>
	''' These DP helpers change Visible rather than Enabled, so only the input for the selected
	''' specification is shown.
	''' </summary>
	Private Sub EnablePotPressure(ByVal state As Boolean)
		'Enable controls for Pot pressure
		lblPotPressure.Visible = state
		txtPotPressure.Visible = state
		cmbPotPressureUOM.Visible = state
	End Sub

	Private Sub EnableStageDP(ByVal state As Boolean)
		'Enable controls for stage pressure drop
		lblStageDP.Visible = state
		txtStageDP.Visible = state
		cmbStageDPUOM.Visible = state
	End Sub

	Private Sub EnableColumnDP(ByVal state As Boolean)
		'Enable controls for column pressure drop
		lblColumnDP.Visible = state
		txtColumnDP.Visible = state
		cmbColumnDPUOM.Visible = state
	End Sub

	Private Sub cmbDPSpec_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDPSpec.EnabledChanged
		' Disabling the specification combo hides all three inputs whatever the current selection.
		If Not CType(sender, System.Windows.Forms.ComboBox).Enabled Then
			Call EnablePotPressure(False)
			Call EnableStageDP(False)
			Call EnableColumnDP(False)
		End If
	End Sub

	''' <summary>
	''' Shows exactly one of the three inputs for a known specification; any other value, including
	''' Nothing, leaves visibility unchanged.
	''' </summary>
	Private Sub EnableDPInputs(ByVal DPSpec As String)
		Select Case DPSpec
			Case "Pot pressure" : Call EnablePotPressure(True) : Call EnableStageDP(False) : Call EnableColumnDP(False)
			Case "Stage pressure drop" : Call EnablePotPressure(False) : Call EnableStageDP(True) : Call EnableColumnDP(False)
			Case "Column pressure drop" : Call EnablePotPressure(False) : Call EnableStageDP(False) : Call EnableColumnDP(True)
		End Select
	End Sub
	''' <summary>
	''' The grid follows the state only with more than two stages, matching the disabled grid that
	''' InitialiseFields sets for two stages.
	''' </summary>
	Private Sub EnableFixedHoldups(ByVal state As Boolean)
		lblHoldupBasis.Enabled = state
		cmbHoldupBasis.Enabled = state
		Dim NStage As Integer = ControlContext.NStage.value
		If Not grdHoldups Is Nothing And NStage > 2 Then grdHoldups.Enabled = state
	End Sub
	Private Sub EnableReflux(ByVal state As Boolean)
		lblRefluxLiquidHoldup.Enabled = state
		txtRefluxLiquidHoldup.Enabled = state
		cmbRefluxLiquidHoldupUOM.Enabled = state
	End Sub
	''' <summary>
	''' Both fixed profiles enable the fixed-only fields and disable the condenser inlet diameter;
	''' "Calculated" does the reverse and also disables reflux holdup. Any other selection leaves
	''' every field as it was.
	''' </summary>
	Private Sub cmbPressureProfile_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPressureProfile.SelectedValueChanged
		Dim cmbPressureProfile As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
		Select Case cmbPressureProfile.SelectedItem.ToString
			Case "Fixed", "Fixed with flooding calcs"
				Call EnableFixedFields(True)
				Call EnableCalculatedFields(False)
				Call EnableFixedHoldups(True)
				gpbPressureDrop.Enabled = True
				' Under a fixed profile, reflux holdup is usable only when the model reports a
				' reflux drum.
				If ControlContext.RefluxDrum.value = "Yes" Then
					Call EnableReflux(True)
				Else : Call EnableReflux(False)
				End If
			Case "Calculated"
				Call EnableFixedFields(False)
				Call EnableFixedHoldups(False)
				gpbPressureDrop.Enabled = False
				Call EnableCalculatedFields(True)
				Call EnableReflux(False)
		End Select
		' During loading, the selection is not written back, and validation waits for the Validate
		' call at the end of InitialiseFields.
		If Not isInitialising Then
			Utils.StringUpdate(cmbPressureProfile, "", False, False)
			Me.Validate()
		End If
	End Sub

	Private Sub cmbPressureProfile_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPressureProfile.Enter
		' As in the other Enter and Leave handlers, focus shows the control's description through
		' BSTop, and leaving clears the help.
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbPressureProfile_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPressureProfile.Leave
		BSTop.ClearHelp(Me)
	End Sub
	Private Sub txtCondenserPressure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondenserPressure.Leave
		' As in the other Leave handlers, the typed value is committed even during loading, and
		' validation runs only outside it.
		Utils.NumberUpdate(sender)
		If Not isInitialising Then Me.Validate()
	End Sub

	Private Sub txtCondenserPressure_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCondenserPressure.KeyPress
		' Enter commits and validates at once, and Handled stops the text box from processing the
		' key itself.
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtCondenserPressure_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondenserPressure.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbCondenserPressureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondenserPressureUOM.SelectedValueChanged
		' The units change is passed on with the paired text box so that field's value is updated
		' to the new units.
		If Not isInitialising Then Utils.UnitsUpdate(sender, txtCondenserPressure, "", False)
	End Sub
	Private Sub txtCondenserPressure2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondenserPressure2.Leave
		Utils.NumberUpdate(sender)
		If Not isInitialising Then Me.Validate()
	End Sub

	Private Sub txtCondenserPressure2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCondenserPressure2.KeyPress
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtCondenserPressure2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondenserPressure2.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbCondenserPressureUOM2_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondenserPressureUOM2.SelectedValueChanged
		If Not isInitialising Then Utils.UnitsUpdate(sender, txtCondenserPressure2, "", False)
	End Sub
	Private Sub chkStage2Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStage2Pressure.CheckedChanged
		Dim chkStage2Pressure As System.Windows.Forms.CheckBox = CType(sender, System.Windows.Forms.CheckBox)
		' The value fields follow the checked state even during loading, so their enabled state is
		' right after the initial load.
		txtStage2Pressure.Enabled = chkStage2Pressure.Checked
		cmbStage2PressureUOM.Enabled = chkStage2Pressure.Checked
		If Not isInitialising Then
			Utils.BooleanUpdate(chkStage2Pressure, False)
			Me.Validate()
		End If
	End Sub
	Private Sub chkStage2Pressure_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStage2Pressure.Enter
		BSTop.ShowDescription(sender)
	End Sub
	Private Sub chkStage2Pressure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStage2Pressure.Leave
		BSTop.ClearHelp(Me)
	End Sub
	Private Sub txtStage2Pressure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStage2Pressure.Leave
		Utils.NumberUpdate(sender)
		If Not isInitialising Then Me.Validate()
	End Sub

	Private Sub txtStage2Pressure_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStage2Pressure.KeyPress
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtStage2Pressure_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStage2Pressure.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbStage2PressureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStage2PressureUOM.SelectedValueChanged
		If Not isInitialising Then
			Utils.UnitsUpdate(sender, txtStage2Pressure, "", False)
			Me.Validate()
		End If
	End Sub
	Private Sub txtCondenserInletDiameter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondenserInletDiameter.Leave
		Utils.NumberUpdate(sender)
		' This handler validates on every leave, with no isInitialising check.
		Me.Validate()
	End Sub

	Private Sub txtCondenserInletDiameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCondenserInletDiameter.KeyPress
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtCondenserInletDiameter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCondenserInletDiameter.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbCondenserInletDiameterUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCondenserInletDiameterUOM.SelectedValueChanged
		If Not isInitialising Then
			Utils.UnitsUpdate(sender, txtCondenserInletDiameter, "", False)
			Me.Validate()
		End If
	End Sub

	Private Sub cmbDPSpec_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDPSpec.SelectedValueChanged
		Dim cmbDPSpec As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
		' Visibility is updated before the isInitialising check, so the inputs match the loaded
		' specification during initialisation too.
		Call EnableDPInputs(cmbDPSpec.SelectedItem)
		If Not isInitialising Then
			Utils.StringUpdate(cmbDPSpec, "", False, False)
			Me.Validate()
		End If
	End Sub

	Private Sub cmbDPSpec_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDPSpec.Enter
		BSTop.ShowDescription(sender)
	End Sub
	Private Sub cmbDPSpec_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDPSpec.Leave
		BSTop.ClearHelp(Me)
	End Sub

	Private Sub txtPotPressure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotPressure.Leave
		Utils.NumberUpdate(sender)
		If Not isInitialising Then Me.Validate()
	End Sub

	Private Sub txtPotPressure_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotPressure.KeyPress
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtPotPressure_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotPressure.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbPotPressureUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPotPressureUOM.SelectedValueChanged
		If Not isInitialising Then
			Utils.UnitsUpdate(sender, txtPotPressure, "", False)
			Me.Validate()
		End If
	End Sub
	Private Sub txtStageDP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStageDP.Leave
		Utils.NumberUpdate(sender)
		If Not isInitialising Then Me.Validate()
	End Sub

	Private Sub txtStageDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStageDP.KeyPress
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtStageDP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStageDP.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbStageDPUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStageDPUOM.SelectedValueChanged
		If Not isInitialising Then Utils.UnitsUpdate(sender, txtStageDP, "", False)
	End Sub
	Private Sub txtColumnDP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColumnDP.Leave
		Utils.NumberUpdate(sender)
		If Not isInitialising Then Me.Validate()
	End Sub

	Private Sub txtColumnDP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtColumnDP.KeyPress
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub

	Private Sub txtColumnDP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColumnDP.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbColumnDPUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumnDPUOM.SelectedValueChanged
		If Not isInitialising Then Utils.UnitsUpdate(sender, txtColumnDP, "", False)
	End Sub

	''' <summary>
	''' Points the reflux holdup text box, units combo and label at the Drum(1) attribute for the
	''' chosen basis and reapplies their tooltips. The reflux holdup is reloaded when a drum is
	''' present. A grid that already has rows is rebuilt so its Holdup column reads the matching
	''' section attribute.
	''' </summary>
	Private Sub cmbHoldupBasis_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoldupBasis.SelectedValueChanged
		Dim Drum1MolesR As String = String.Empty
		Dim Drum1MolesL As String = String.Empty
		Dim Drum1VolumeL As String = String.Empty
		Dim Drum1MassL As String = String.Empty
		Dim cmbHoldupBasis As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
		Select Case cmbHoldupBasis.SelectedItem.ToString
			Case "Mass" : txtRefluxLiquidHoldup.Tag = "Drum(1).MmlR"
			Case "Mole" : txtRefluxLiquidHoldup.Tag = "Drum(1).MlR"
			Case "Volume" : txtRefluxLiquidHoldup.Tag = "Drum(1).VlR"
		End Select
		' All three controls get the same Tag before their tooltips are reapplied below.
		cmbRefluxLiquidHoldupUOM.Tag = txtRefluxLiquidHoldup.Tag
		lblRefluxLiquidHoldup.Tag = txtRefluxLiquidHoldup.Tag
		ApplyToolTips(txtRefluxLiquidHoldup, "")
		ApplyToolTips(cmbRefluxLiquidHoldupUOM, "")
		ApplyToolTips(lblRefluxLiquidHoldup, "")
		If Not isInitialising Then Utils.StringUpdate(cmbHoldupBasis, "", False, False)

		If ControlContext.RefluxDrum.value = "Yes" Then
			Utils.InitialiseText(txtRefluxLiquidHoldup, "", Nothing)
			Utils.InitialiseUnitsCombo(cmbRefluxLiquidHoldupUOM, "")
		End If

		' On the first load the table may not exist yet; InitialiseFields builds and fills it
		' after this combo is loaded.
		If Not grdHoldups.Table Is Nothing Then
			If grdHoldups.Table.Rows.Count <> 0 Then
				Call InitialiseStageHoldups()
				Call PopulateStageHoldup()
			End If
		End If
	End Sub

	Private Sub cmbHoldupBasis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoldupBasis.Enter
		BSTop.ShowDescription(cmbHoldupBasis)
	End Sub

	Private Sub cmbHoldupBasis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoldupBasis.Leave
		BSTop.ClearHelp(Me)
	End Sub

	Private Sub txtRefluxLiquidHoldup_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefluxLiquidHoldup.Leave
		Utils.NumberUpdate(sender)
	End Sub
	Private Sub txtRefluxLiquidHoldup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefluxLiquidHoldup.KeyPress
		If e.KeyChar = ChrW(System.Windows.Forms.Keys.Enter) Then
			Utils.NumberUpdate(sender)
			Me.Validate()
			e.Handled = True
		End If
	End Sub
	Private Sub txtRefluxLiquidHoldup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefluxLiquidHoldup.Enter
		BSTop.ShowDescription(sender)
	End Sub

	Private Sub cmbRefluxLiquidHoldupUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRefluxLiquidHoldupUOM.SelectedValueChanged
		If Not isInitialising Then Utils.UnitsUpdate(sender, txtRefluxLiquidHoldup, "", False)
	End Sub
	Private Sub grdHoldups_TableColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles grdHoldups.TableColumnChanged
		' Grid edits, row additions and row deletions revalidate only outside loading.
		If Not isInitialising Then Me.Validate()
	End Sub
	Private Sub grdHoldups_TableRowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdHoldups.TableRowChanged
		If Not isInitialising Then Me.Validate()
	End Sub
	Private Sub grdHoldups_TableRowAddComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHoldups.TableRowAddComplete
		If Not isInitialising Then Me.Validate()
	End Sub
	Private Sub grdHoldups_TableRowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles grdHoldups.TableRowDeleted
		If Not isInitialising Then

		End If
	End Sub

	Private Sub grdHoldups_TableRowDeleteComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHoldups.TableRowDeleteComplete
		If Not isInitialising Then Me.Validate()
	End Sub
	''' <summary>
	''' Passes the holdups grid's validity on as the validity of the holdups page; any other sending
	''' grid is ignored.
	''' </summary>
	Private Sub ValidChangeHandler(ByVal sender As ctlABSForm)
		Dim grd As ctlARMGridInf = CType(sender, ctlARMGridInf)
		If grd Is grdHoldups Then RaiseEvent PageValidChanged(Me.tpgHoldups, grd.Valid)
	End Sub
#End Region
#Region "ACM Events"
	''' <summary>
	''' Model names containing "_OP(" or "_TIME(", in any case, are ignored. A change in the stage
	''' count refills the grid and revalidates. A condenser type change reloads or disables the
	''' second condenser pressure.
	''' </summary>
	Public Overrides Sub ACMValueChanged(ByVal var As String)
		If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then Exit Sub
		Select Case var
			Case ACMValidAtt : ValidAttHandler(var)
			Case "NStage" : Call PopulateStageHoldup() : Me.Validate()
			Case "Holdups", "HeatCap", "InitialCond" : Me.Validate()
			Case "Condenser.CondenserType"
				If Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser") Then
					EnableCondenserPressure2(True)
					Utils.InitialiseText(txtCondenserPressure2, "", Nothing)
					Utils.InitialiseUnitsCombo(cmbCondenserPressureUOM2, "")
					ApplyToolTips(txtCondenserPressure2, "")
					ApplyToolTips(cmbCondenserPressureUOM2, "")
					ApplyToolTips(lblCondenserPressure2, "")
				Else : EnableCondenserPressure2(False)
				End If
		End Select
	End Sub

	''' <summary>
	''' Units changes for a section's mole, mass or volume holdup go to UpdateHoldupUnits. "\d"
	''' matches a single digit, so only section indices 0 to 9 are routed.
	''' </summary>
	Public Overrides Sub ACMUnitChanged(ByVal var As String)
		If Regex.IsMatch(var, "^(HoldupSections)\(\d\).HoldupMole") Then Call UpdateHoldupUnits(var)
		If Regex.IsMatch(var, "^(HoldupSections)\(\d\).HoldupMass") Then Call UpdateHoldupUnits(var)
		If Regex.IsMatch(var, "^(HoldupSections)\(\d\).HoldupVol") Then Call UpdateHoldupUnits(var)
	End Sub

	''' <summary>
	''' Runs the tab checks, which refresh ErrorMsg and the page error icons, before the base
	''' validation, and then returns the resulting Valid.
	''' </summary>
	Public Overrides Function Validate() As Boolean
		Dim e As New System.EventArgs
		tabPressureHoldups_Validated(tabPressureHoldups, e)
		MyBase.Validate()
		Return Me.Valid
	End Function

	''' <summary>
	''' Takes the section index from between the first "(" and the first ")" of the name, and the
	''' attribute from after the last ".". For "HoldupSections(3).HoldupMass", it reads from index
	''' 15 with length 1, giving "3", and gets "HoldupMass". The Holdup cell of that section's row
	''' is then written to the model attribute's current units.
	''' </summary>
	Private Sub UpdateHoldupUnits(ByVal att As String)
		Dim InsertBefore As Integer = att.IndexOf("(") + 1
		Dim InsertAfter As Integer = att.IndexOf(")")
		Dim StageIndex As Integer = CInt(att.Substring(InsertBefore, InsertAfter - InsertBefore))
		Dim StageAttribute As String = att.Substring(att.LastIndexOf(".") + 1)
		Dim row As DataRow = grdHoldups.Table.Rows.Find(StageIndex)
		grdHoldups.IsInitialising = True
		If StageAttribute = "HoldupMole" OrElse StageAttribute = "HoldupMass" OrElse StageAttribute = "HoldupVol" Then
			ControlContext.resolve(att).Value("CurrentUnits") = row("Holdup")
		End If
		grdHoldups.IsInitialising = False
	End Sub
	Private Sub tabPressureHoldups_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabPressureHoldups.Validated
		' ErrorMsg is cleared first so each page check appends to a fresh message, and BSTop shows
		' the combined text once both pages have been checked.
		ErrorMsg = ""
		Call tpgPressure_Validated(Me.tpgPressure, e)
		Call tpgHoldups_Validated(Me.tpgHoldups, e)
		BSTop.ShowHelp(ErrorMsg)
	End Sub

	''' <summary>
	''' Checks that pressures do not fall along the column: the condenser is at least the second
	''' condenser, stage 2 is at least the condenser, and the pot is at least stage 2 when stage 2
	''' is specified, otherwise at least the condenser. Values are read from ControlContext, not
	''' from the text boxes. A "Pot" configuration is always valid.
	''' </summary>
	Private Sub tpgPressure_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgPressure.Validated
		Dim pageValid As Boolean = True
		Dim wasValid As Boolean
		Dim CondenserPressure As Double, Stage2Pressure As Double, PotPressure As Double
		Dim stage2Spec As Boolean = False
		Dim strError As String = ""
		wasValid = Utils.PageValidP(sender)
		If ControlContext.configuration.value = "Pot" Then
			pageValid = True
		Else
			'First add error if pressure profile is fixed but NOT initialised.  Covers the case whereby
			'condition/total reflux were used to initialise but a change in pressure drop then made fixed and
			'this was not allowed. In this case user must change pressures or change Initial condition
			If ControlContext.PressureHoldups.value <> "Calculated" AndAlso ControlContext.InitialCond.value = "Empty" Then
				strError = "Empty initial condition is not allowed when pressures/holdups are fixed. " + vbCrLf + _
					"Please change initial condition to Total reflux or use Fixed pressures/holdups."
				AppendMsg(strError)
				pageValid = False
			End If
			' An empty strError clears the profile label's error icon.
			ErrProvider.SetError(lblPressureProfile, strError)

			' The stage 2 specification is read only while its checkbox is enabled; otherwise
			' stage2Spec stays False and the stage 2 checks are skipped.
			If Me.chkStage2Pressure.Enabled Then
				stage2Spec = ControlContext.Stage2Spec.value
				ErrProvider.SetError(chkStage2Pressure, "")
			End If

			CondenserPressure = ControlContext.Condenser.P.value

			If Regex.IsMatch(ControlContext.Condenser.CondenserType.value, "2nd condenser") Then
				Dim condenser2Pressure As Double = ControlContext.condenser2(1).P.value
				' Example: condenser 1.0 and second condenser 1.2 mark the page invalid with
				' "Condenser pressure < second condenser pressure".
				If CondenserPressure < condenser2Pressure Then
					pageValid = False
					strError = "Condenser pressure < second condenser pressure"
					AppendMsg(strError)
					ErrProvider.SetError(lblCondenserPressure2, strError)
				Else
					ErrProvider.SetError(lblCondenserPressure2, "")
				End If
			Else
				ErrProvider.SetError(lblCondenserPressure2, "")
			End If

			PotPressure = ControlContext.PotPressure.value

			' Example: condenser 1.0 and stage 2 0.9 make the page invalid. Without a stage 2
			' specification, Stage2Pressure stays 0 and is not used.
			If stage2Spec Then
				Stage2Pressure = ControlContext.Stage2Pressure.value
				If Stage2Pressure < CondenserPressure Then
					pageValid = False
					AppendMsg("Stage 2 pressure < condenser pressure")
					ErrProvider.SetError(chkStage2Pressure, "Stage 2 pressure < condenser pressure")
				Else
					ErrProvider.SetError(chkStage2Pressure, "")
				End If
			Else
				ErrProvider.SetError(chkStage2Pressure, "")
			End If

			' The pot pressure is checked only under a fixed profile with "Pot pressure" as the
			' specification.
			If ControlContext.PressureHoldups.value <> "Calculated" AndAlso ControlContext.PDropSpec.value = "Pot pressure" Then
				' Example: stage 2 at 1.2 and pot at 1.1 fail; without a stage 2 specification,
				' the pot is compared with the condenser instead.
				If stage2Spec Then
					If PotPressure < Stage2Pressure Then
						pageValid = False
						AppendMsg("Pot pressure < stage 2 pressure")
						ErrProvider.SetError(lblPotPressure, "Pot pressure < stage 2 pressure")
					Else
						ErrProvider.SetError(lblPotPressure, "")
					End If
				ElseIf PotPressure < CondenserPressure Then
					pageValid = False
					AppendMsg("Pot pressure < condenser pressure")
					ErrProvider.SetError(lblPotPressure, "Pot pressure < condenser pressure")
				Else
					ErrProvider.SetError(lblPotPressure, "")
				End If
			Else
				ErrProvider.SetError(lblPotPressure, "")
			End If
		End If

		' The event is raised only when the page's validity has changed since before this check.
		If wasValid <> pageValid Then RaiseEvent PageValidChanged(CType(sender, System.Windows.Forms.TabPage), pageValid)
	End Sub
	''' <summary>
	''' The holdups grid is validated only under a non-calculated profile with NStage - 1 greater
	''' than 1, that is, at least three stages; otherwise the page counts as valid. The grid's
	''' ErrorMsg is appended and set on its error icon whenever the configuration is not "Pot".
	''' </summary>
	Private Sub tpgHoldups_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgHoldups.Validated
		Dim pageValid As Boolean = True
		Dim lowestStage As Integer = ControlContext.NStage.value - 1
		Dim wasValid As Boolean = Utils.PageValidP(sender)
		If ControlContext.Configuration.value = "Pot" Then
			pageValid = True
		Else
			If ControlContext.PressureHoldups.value <> "Calculated" And lowestStage > 1 Then pageValid = grdHoldups.Validate
			AppendMsg(grdHoldups.ErrorMsg)
			If grdHoldups.ErrorMsg <> "" Then ErrProvider.SetError(grdHoldups, grdHoldups.ErrorMsg) Else ErrProvider.SetError(grdHoldups, "")
			grdHoldups.Grid.Refresh()
		End If

		If wasValid <> pageValid Then RaiseEvent PageValidChanged(CType(sender, System.Windows.Forms.TabPage), pageValid)
	End Sub
#End Region
#Region "Context Help Handlers"
	''' <summary>
	''' F1 on the tab control, either page or the control itself opens HTML help for that element
	''' through the shared help provider.
	''' </summary>
	Private Sub HH_tabPressureHoldups(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabPressureHoldups.HelpRequested
		Utilities.callHTMLHelp(ControlContext, Me.tabPressureHoldups, Me.HelpProviderPressureHoldups)
	End Sub
	Private Sub HH_tpgPressure(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgPressure.HelpRequested
		Utilities.callHTMLHelp(ControlContext, Me.tpgPressure, Me.HelpProviderPressureHoldups)
	End Sub
	Private Sub HH_tpgHoldups(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgHoldups.HelpRequested
		Utilities.callHTMLHelp(ControlContext, Me.tpgHoldups, Me.HelpProviderPressureHoldups)
	End Sub
	Private Sub HH_Me(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		Utilities.callHTMLHelp(ControlContext, Me, Me.HelpProviderPressureHoldups)
	End Sub
#End Region
End Class
