' Builds two results grids for a staged column profile: a temperature, pressure, heat duty and
' flow table, and the setup for a composition table. UpdateTPFQTable first fills listTPFQ with one
' display entry per property, each holding a stage-indexed path template and a stage-1 units path.
' It then lays out the grid from that list: header and units rows, optional drum and condenser 2
' rows, one row per stage, and data cells whose paths come from the same templates.
' BuildCompositionTable fills the view and basis combos while isNavigating is True, then sets the
' radio buttons and refreshes the composition table.
Partial Friend Class ctlProfileResults
	Inherits ctlABSForm
	
#Region "Declarations"
	
#End Region

#Region "Methods"
	Private Sub UpdateTPFQTable()
		
		Dim td As displayInfo
		Dim accessor As String
		
		' Unless the view is "Current" or no step is selected, each path uses the _OP accessor
		' with the quoted step name as its first argument. For example, step S1 gives
		' T_OP("S1",{0}).
		Dim opView As String = ControlContext.ResultsView.value
		Dim opStep As String = ControlContext.SelectedOpStep.value
		
		' The list is rebuilt on every call, and its order sets the grid column order. Entry k
		' goes to column k+1.
		listTPFQ = New ArrayList
		
		td = New displayInfo
		td.DisplayName = "Temperature"
		If opView = "Current" Or opStep = "" Then
			td.VarPath = "T({0})"
			' Units are always read from stage 1, on the assumption that every stage of a property
			' shares the same units.
			td.UOMPath = "T(1)"
		Else
			td.VarPath = "T_OP(""" & opStep & """,{0})"
			td.UOMPath = "T_OP(""" & opStep & """,1)"
		End If
		listTPFQ.Add(td)
		
		td = New displayInfo
		td.DisplayName = "Pressure"
		If opView = "Current" Or opStep = "" Then
			td.VarPath = "P({0})"
			td.UOMPath = "P(1)"
		Else
			td.VarPath = "P_OP(""" & opStep & """,{0})"
			td.UOMPath = "P_OP(""" & opStep & """,1)"
		End If
		listTPFQ.Add(td)
		
		td = New displayInfo
		td.DisplayName = "Heat duty"
		If opView = "Current" Or opStep = "" Then
			td.VarPath = "QNet({0})"
			td.UOMPath = "QNet(1)"
		Else
			td.VarPath = "QNet_OP(""" & opStep & """,{0})"
			td.UOMPath = "QNet_OP(""" & opStep & """,1)"
		End If
		listTPFQ.Add(td)
		
		td = New displayInfo
		td.DisplayName = "Liquid flow"
		If opView = "Current" Or opStep = "" Then
			' The accessor depends on the basis combo: "Mass" selects the Fm… names and "Mole"
			' selects the F… names.
			Select Case cboTPFQBasis.SelectedItem
				Case "Mass"
					accessor = "Fmlout"
				Case "Mole"
					accessor = "Flout"
			End Select
			td.VarPath = accessor & "({0})"
			td.UOMPath = accessor & "(1)"
		Else
			Select Case cboTPFQBasis.SelectedItem
				Case "Mass"
					accessor = "Fmlout_OP"
				Case "Mole"
					accessor = "Flout_OP"
			End Select
			td.VarPath = accessor & "(""" & opStep & """,{0})"
			td.UOMPath = accessor & "(""" & opStep & """,1)"
		End If
		listTPFQ.Add(td)
		
		' Liquid 1 and Liquid 2 columns are added only for these two exact phase settings. The
		' composition view instead adds them for any setting other than "Vapor-Liquid".
		If Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-Liquid") _
		  Or Object.Equals(ControlContext.ValidPhases.Value, "Vapor-Liquid-FreeWater") Then
			
			td = New displayInfo
			td.DisplayName = "Liquid 1 flow"
			If opView = "Current" Or opStep = "" Then
				Select Case cboTPFQBasis.SelectedItem
					Case "Mass"
						accessor = "Fml1out"
					Case "Mole"
						accessor = "Fl1out"
				End Select
				td.VarPath = accessor & "({0})"
				td.UOMPath = accessor & "(1)"
			Else
				Select Case cboTPFQBasis.SelectedItem
					Case "Mass"
						accessor = "Fml1out_OP"
					Case "Mole"
						accessor = "Fl1out_OP"
				End Select
				td.VarPath = accessor & "(""" & opStep & """,{0})"
				td.UOMPath = accessor & "(""" & opStep & """,1)"
			End If
			listTPFQ.Add(td)
			
			td = New displayInfo
			td.DisplayName = "Liquid 2 flow"
			If opView = "Current" Or opStep = "" Then
				Select Case cboTPFQBasis.SelectedItem
					Case "Mass"
						accessor = "Fml2out"
					Case "Mole"
						accessor = "Fl2out"
				End Select
				td.VarPath = accessor & "({0})"
				td.UOMPath = accessor & "(1)"
			Else
				Select Case cboTPFQBasis.SelectedItem
					Case "Mass"
						accessor = "Fml2out_OP"
					Case "Mole"
						accessor = "Fl2out_OP"
				End Select
				td.VarPath = accessor & "(""" & opStep & """,{0})"
				td.UOMPath = accessor & "(""" & opStep & """,1)"
			End If
			listTPFQ.Add(td)
			
		End If
		
		td = New displayInfo
		td.DisplayName = "Vapor flow"
		If opView = "Current" Or opStep = "" Then
			Select Case cboTPFQBasis.SelectedItem
				Case "Mass"
					accessor = "Fmvout"
				Case "Mole"
					accessor = "Fvout"
			End Select
			td.VarPath = accessor & "({0})"
			td.UOMPath = accessor & "(1)"
		Else
			Select Case cboTPFQBasis.SelectedItem
				Case "Mass"
					accessor = "Fmvout_OP"
				Case "Mole"
					accessor = "Fvout_OP"
			End Select
			td.VarPath = accessor & "(""" & opStep & """,{0})"
			td.UOMPath = accessor & "(""" & opStep & """,1)"
		End If
		listTPFQ.Add(td)
		
		' There are two fixed rows (property names, then units) and one fixed stage-label column.
		' Stage rows follow the optional drum and condenser 2 rows.
		grdTPFQ.Redim(numberStages + rowBase + 2, listTPFQ.Count + 1)
		grdTPFQ.FixedRows = 2
		grdTPFQ.FixedColumns = 1
		
		'First row for properties, second row for units
		grdTPFQ(0, 0) = New CellColTLHeaderResultsGrid("Stage")
		Dim c As CellColHeaderResultsGrid
		Dim i As Integer
		Dim j As Integer
		For i = 1 To listTPFQ.Count
			
			td = CType(listTPFQ(i - 1), displayInfo)
			c = New CellColHeaderResultsGrid(td.DisplayName)
			c.AxisText = td.DisplayName
			' The column header clipboard text lists this property's full path for each row in
			' display order: drum (index 0), condenser 2 (index -1), then stages 1 to
			' numberStages. Lines are CRLF-joined, with no newline after the last stage.
			With c
				.CBText = ""
				If bHasDrum Then ' drum
					.CBText = .CBText & rootPath & "." & String.Format(td.VarPath, 0) & vbCrLf
				End If
				If bHasCondenser2 Then ' Condenser 2
					.CBText = .CBText & rootPath & "." & String.Format(td.VarPath, -1) & vbCrLf
				End If
				For j = 1 To numberStages
					.CBText = .CBText & rootPath & "." & String.Format(td.VarPath, j)
					If j <> numberStages Then .CBText = .CBText & vbCrLf
				Next
			End With
			grdTPFQ(0, i) = c
		Next
		
		' A single tpfqUnits combo is shared by every units cell. It is added to the grid's
		' controls only once, so repeated rebuilds do not add it again.
		If Not grdTPFQ.Controls.Contains(tpfqUnits) Then grdTPFQ.Controls.Add(tpfqUnits)
		c = New CellColHeaderResultsGrid("")
		c.IsSelectable = False
		grdTPFQ(1, 0) = c
		
		Dim ud As CellUnitsResultsGrid
		
		For i = 0 To listTPFQ.Count - 1
			td = CType(listTPFQ(i), displayInfo)
			' Each units cell starts with the units reported by that property's stage-1 path.
			ud = New CellUnitsResultsGrid(ControlContext.Resolve(td.UOMPath).Units)
			ud.Units = tpfqUnits
			tpfqUnits.DropDownStyle = ComboBoxStyle.DropDownList
			ud.UUDelegate = New CellUnitsResultsGrid.UpdateUnits(AddressOf UpdateComboUnits)
			grdTPFQ(1, i + 1) = ud
		Next
		
		Dim r As CellRowHeaderResultsGrid
		Dim headerText As String
		If bHasDrum Then ' drum
			headerText = "Drum"
			r = New CellRowHeaderResultsGrid(headerText)
			With r
				.CBText = ""
				For j = 0 To listTPFQ.Count - 1
					td = CType(listTPFQ(j), displayInfo)
					.CBText = .CBText & rootPath & "." & String.Format(td.VarPath, 0)
					If j <> listTPFQ.Count - 1 Then .CBText = .CBText & vbCrLf
				Next
			End With
			grdTPFQ(2, 0) = r
		End If
		
		If bHasCondenser2 Then
			headerText = "Condenser 2"
			r = New CellRowHeaderResultsGrid(headerText)
			With r
				.CBText = ""
				For j = 0 To listTPFQ.Count - 1
					td = CType(listTPFQ(j), displayInfo)
					.CBText = .CBText & rootPath & "." & String.Format(td.VarPath, -1)
					If j <> listTPFQ.Count - 1 Then .CBText = .CBText & vbCrLf
				Next
			End With
			' Condenser 2 sits directly under the drum, on row 3, when a drum exists; otherwise it
			' takes row 2.
			If bHasDrum Then
				grdTPFQ(3, 0) = r
			Else
				grdTPFQ(2, 0) = r
			End If
		End If
		
		For i = 1 To numberStages
			' Select Case takes the first match, so stage 1 is always "Condenser", even when
			' numberStages is 1. With 10 stages, stage 10 is "Pot" and stage 5 is "5".
			Select Case i
				Case 1
					headerText = "Condenser"
				Case numberStages
					headerText = "Pot"
				Case Else
					headerText = Convert.ToString(i)
			End Select
			r = New CellRowHeaderResultsGrid(headerText)
			With r
				.CBText = ""
				For j = 0 To listTPFQ.Count - 1
					td = CType(listTPFQ(j), displayInfo)
					.CBText = .CBText & rootPath & "." & String.Format(td.VarPath, i)
					If j <> listTPFQ.Count - 1 Then .CBText = .CBText & vbCrLf
				Next
			End With
			' Stage i goes to row i + rowBase + 1, so stage 1 starts at row rowBase + 2. With
			' rowBase 0, that is row 2, the same row the drum or condenser 2 would use.
			grdTPFQ(i + rowBase + 1, 0) = r
		Next
		
		Dim d As CellDataResultsGrid
		
		If bHasDrum Then ' Drum TPFQ
			For j = 0 To listTPFQ.Count - 1
				td = CType(listTPFQ(j), displayInfo)
				d = New CellDataResultsGrid("")
				d.AxisText = td.DisplayName
				' The clipboard text carries the rootPath-qualified path, while the live object is
				' resolved from the relative path through ControlContext.
				d.CBText = rootPath & "." & String.Format(td.VarPath, 0)
				d.ACMObject = ControlContext.resolve(String.Format(td.VarPath, 0))
				grdTPFQ(2, j + 1) = d
			Next
		End If
		
		If bHasCondenser2 Then
			For j = 0 To listTPFQ.Count - 1
				td = CType(listTPFQ(j), displayInfo)
				d = New CellDataResultsGrid("")
				d.AxisText = td.DisplayName
				d.CBText = rootPath & "." & String.Format(td.VarPath, -1)
				d.ACMObject = ControlContext.resolve(String.Format(td.VarPath, -1))
				If bHasDrum Then
					grdTPFQ(3, j + 1) = d
				Else
					grdTPFQ(2, j + 1) = d
				End If
			Next
		End If
		
		For i = 1 To numberStages
			For j = 0 To listTPFQ.Count - 1
				td = CType(listTPFQ(j), displayInfo)
				d = New CellDataResultsGrid("")
				d.AxisText = td.DisplayName
				d.CBText = rootPath & "." & String.Format(td.VarPath, i)
				d.ACMObject = ControlContext.resolve(String.Format(td.VarPath, i))
				grdTPFQ(i + rowBase + 1, j + 1) = d
			Next
		Next
		
	End Sub
	
	Private Sub InitialiseCompositionView()
		' Operating-step viewing is offered only when step results are stored. Otherwise the view
		' is forced to Current and both step controls are disabled.
		If ControlContext.StoreOpStepResults.value Then
			rbCompOp.Enabled = True
			Utils.InitialiseCombo(cboCompOpStep, "", Nothing)
			' Any ResultsView value other than these two leaves both radio buttons unchanged.
			Select Case ControlContext.ResultsView.value
				Case "Current"
					rbCompCurrent.Checked = True
					cboCompOpStep.Enabled = False
				Case "Operating step"
					rbCompOp.Checked = True
					cboCompOpStep.Enabled = True
			End Select
		Else
			rbCompCurrent.Checked = True
			rbCompOp.Enabled = False
			cboCompOpStep.Enabled = False
		End If
	End Sub
	
	Private Sub BuildCompositionTable()
		' isNavigating stays True while the combos are cleared and reselected. It is cleared
		' before the view is initialised and the table is refreshed.
		isNavigating = True
		
		cboCompView.Items.Clear()
		cboCompView.Items.Add("Vapor")
		cboCompView.Items.Add("Liquid")
		If Not ControlContext.ValidPhases.Value = "Vapor-Liquid" Then
			cboCompView.Items.Add("Liquid 1")
			cboCompView.Items.Add("Liquid 2")
		End If
		' FindString matches by prefix and returns the first hit. "Liquid" is the second item,
		' ahead of "Liquid 1", so index 1 is selected.
		cboCompView.SelectedIndex = cboCompView.FindString("Liquid")
		
		cboCompBasis.Items.Clear()
		cboCompBasis.Items.Add("Mass")
		cboCompBasis.Items.Add("Mole")
		' If the ResultsBasis value matches neither "Mass" nor "Mole", FindString returns -1 and
		' the basis combo is left with no selection.
		cboCompBasis.SelectedIndex = cboCompBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)
		
		isNavigating = False
		
		InitialiseCompositionView()
		UpdateCompositionTable()
		
	End Sub
	
#End Region
	
End Class
