' Keeps one operating step's parameter grid in line with the model by reacting to changes in model
' attributes. Each handler finds the affected DataTable rows by change index or location, rewrites
' their cells, and usually reruns validation. Row updates read from the model are wrapped in
' isInitialising. SetChangeHandler instead points the grid at a row and blanks the location combo.
' When this step's node is selected, the location combo is reloaded for the grid's current row.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Text.RegularExpressions

Partial Friend Class ctlOperatingSteps
	Inherits ATNodeControl

#Region "Function calls for tree control and context menu"
	''' <summary>
	''' Returns Valid without checking the grid unless the initialisation mode is "Normal" and the
	''' column is not at total reflux. Outside Aspen Plus the mode comes from ACMEvents, and inside
	''' it from the context. Otherwise the tab is validated before the base control.
	''' </summary>
	Public Overrides Function Validate() As Boolean
		Dim e As New EventArgs()
		If ControlContext.Application.AppName <> "Aspen Plus" Then
			If ACMEvents.ACMInitMode <> "Normal" Then Return Valid
		Else
			If ControlContext.InitMode.value <> "Normal" Then Return Valid
		End If
		If ControlContext.InTotalReflux.value Then Return Valid
		tabOpSteps_Validated(tabOpSteps, e)
		MyBase.Validate()
		Return Valid
	End Function

#End Region

#Region "Change Handlers, for watching for variable changes between steps"


	Private Sub PhaseChangeHandler(att As String)
		Dim phase As String = ControlContext.resolve(att).value
		Dim val As Boolean = ControlContext.resolve(ACMValidAtt).value
		Dim opStep As String
		Dim vars As Object
		Dim var As String
		Dim loc As String
		Dim change As String
		Dim row As DataRow

		' Builds this step's attribute path, e.g. Index 3 gives OpStep("3"), so each change path
		' becomes OpStep("3").Change(var).
		opStep = "OpStep(""" & Me.Index & """)"
		vars = ControlContext.resolve(opStep).Vars.value
		For Each var In vars
			change = opStep & ".Change(" & var & ")"
			loc = ControlContext.resolve(change).Loc.value
			' The row lookup uses var as the primary key. A change with no grid row still has its
			' model phase cleared below.
			row = DataTable.Rows.Find(var)
			If loc = "Reflux splitter" Then
				If phase = "Vapor-Liquid" Then
					ControlContext.resolve(change).Phase.value = ""
					If Not row Is Nothing Then
						Me.isInitialising = True
						row("Depends") = ""
						Me.isInitialising = False
					End If
				Else	'Otherwise, don't worry about the depends onthis. 
					If CStr(ControlContext.resolve(change).Phase.value) = "" Then
					End If
				End If
			End If
		Next
		Validate()
		' The combo is only reloaded when this node is selected and the grid's current row index
		' lies within the table.
		If Me.BSTop.tvwNodeTree.SelectedNode Is Me.TreeNode AndAlso Me.grdParms.CurrentRowIndex >= 0 AndAlso Me.grdParms.CurrentRowIndex < Me.DataTable.Rows.Count Then
			Dim txt As String
			row = Me.DataTable.Rows.Item(Me.grdParms.CurrentRowIndex)
			txt = opStep & ".Change(" & row("Index") & ")"
			Utils.InitialiseCombo(Me.cmbLoc, txt, Nothing)
			Me.RemoveLocOptions()
		End If
	End Sub


	Private Sub CondTypeChangeHandler(var As String)
		If Me.BSTop.tvwNodeTree.SelectedNode Is Me.TreeNode AndAlso Me.grdParms.CurrentRowIndex >= 0 AndAlso Me.grdParms.CurrentRowIndex < Me.DataTable.Rows.Count Then
			Dim txt As String
			Dim row As DataRow

			row = Me.DataTable.Rows.Item(Me.grdParms.CurrentRowIndex)
			txt = "OpStep(""" & Me.Index & """).Change(" & row("Index") & ")"
			Utils.InitialiseCombo(Me.cmbLoc, txt, Nothing)
			Me.RemoveLocOptions()
		End If
	End Sub

	Private Sub SetChangeHandler(att As String)
		' While a manager renames an entry its set briefly lacks the old name; that manager then
		' repoints the changes using it (AfterControllerRename), so no row is cleared meanwhile.
		For Each manager As Object In BSTop.UserControls.Values
			If TypeOf manager Is ctlNodeManager AndAlso CType(manager, ctlNodeManager).DoingRename Then Exit Sub
		Next
		Dim val As Object = ControlContext.resolve(att).value
		Dim var As String
		Dim row As DataRow
		Dim rowIndex As Integer
		' Copies the set so Contains can test each row's Depends. An empty set clears every row at
		' the matching location.
		Dim al As New ArrayList
		For Each var In val
			al.Add(var)
		Next

		' A data exception is only traced, and it ends the loop, so later rows are left unchecked.
		Try
			Select Case att
				Case "ChargeStreams"
					For Each row In Me.DataTable.Rows
						If row("Location").ToString() = "Charge stream" Then
							If al.Count = 0 OrElse Not al.Contains(row("Depends")) Then
								row.BeginEdit()
								' rowIndex advances for every row, matching or not, so it always
								' equals the row's position when the grid is pointed at it before
								' the combo is blanked.
								Me.grdParms.CurrentRowIndex = rowIndex
								Me.cmbLoc.SelectedItem = ""
								row.EndEdit()
							End If
						End If
						rowIndex = rowIndex + 1
					Next
				Case "UserControllers"
					For Each row In Me.DataTable.Rows
						If row("Location").ToString() = "Controller" Then
							If al.Count = 0 OrElse Not al.Contains(row("Depends")) Then
								row.BeginEdit()
								Me.grdParms.CurrentRowIndex = rowIndex
								Me.cmbLoc.SelectedItem = ""
								row.EndEdit()
							End If
						End If
						rowIndex = rowIndex + 1
					Next
				Case "SDRec"
					For Each row In Me.DataTable.Rows
						If row("Location").ToString() = "Side stream receiver" Then
							If al.Count = 0 OrElse Not al.Contains(row("Depends")) Then
								row.BeginEdit()
								Me.grdParms.CurrentRowIndex = rowIndex
								Me.cmbLoc.SelectedItem = ""
								row.EndEdit()
							End If
						End If
						rowIndex = rowIndex + 1
					Next
			End Select
		Catch ex As ArgumentException
			Me.BSTop.Trace("Arg exception")
		Catch ex As InvalidCastException
			Me.BSTop.Trace("Invalid cast exception")
		Catch ex As ConstraintException
			Me.BSTop.Trace("Constraint exception")
		Catch ex As NoNullAllowedException
			Me.BSTop.Trace("NoNull exception")
		Catch ex As DeletedRowInaccessibleException
			Me.BSTop.Trace("Deleted row exception")
		End Try
	End Sub


	Private Sub HandleParmChange(var As String)
		Dim r As String
		Dim row As DataRow
		'Get the row number

		r = Regex.Match(var, "\(\d+?\)").ToString
		r = Regex.Match(r, "\d+").ToString
		row = Me.DataTable.Rows.Find(CLng(r))
		'Get the column
		Dim surnames() As String = Regex.Split(var, "\.")
		' The last dot-separated segment names the attribute and so picks the column to update.
		Dim att As String = surnames(surnames.GetUpperBound(0))
		Me.isInitialising = True
		Select Case att
			Case "Loc"
				row.Item("Location") = ControlContext.resolve(var).value
				Me.ResetRow(row)
				If Regex.IsMatch(row("Location"), "distillate receiver") Then
					Me.SetValueTag(row)
					Me.SetRowValue(row)
				End If

			Case "Receiver", "Charge", "Controller", "Stage"
				row.Item("Depends") = ControlContext.resolve(var).value
			Case "Change"
				row.Item("Variable") = ControlContext.resolve(var).value
				' isNavigating wraps the refresh of the value tag, value and ramp that follows a
				' new variable.
				Me.isNavigating = True
				Me.SetValueTag(row)		'Changing the variable, so we need to fix valuetag again.
				Me.SetRowValue(row)
				Me.SetRampValue(row)
				Me.isNavigating = False
			' This case matches whatever attribute the row's ValueTag currently names. Select Case
			' takes the first match, so a fixed name above would win over it.
			Case row("ValueTag")
				row.Item("Value") = ControlContext.resolve(var).value("CurrentUnits")
			Case "RampTime"
				row.Item("Ramp") = ControlContext.resolve(var).value("CurrentUnits")
		End Select
		Me.isInitialising = False
	End Sub

	''' <summary>
	''' Parses the row and attribute the same way as HandleParmChange, then stores the units of the
	''' value or ramp. For the ramp it also reformats the value in those units. It then revalidates,
	''' without setting isInitialising.
	''' </summary>
	Private Sub HandleParmChangeUOM(var As String)
		'Get the row number
		Dim r As String = Regex.Match(var, "\(\d+?\)").ToString
		r = Regex.Match(r, "\d+").ToString
		Dim row As DataRow = DataTable.Rows.Find(CLng(r))
		'Get the column
		Dim surnames() As String = Regex.Split(var, "\.")
		Dim att As String = surnames(surnames.GetUpperBound(0))
		Select Case att
			Case row("ValueTag")
				row.Item("ValueUOM") = ControlContext.resolve(var).units("CurrentUnits")
			Case "RampTime"
				row.Item("RampUOM") = ControlContext.resolve(var).units("CurrentUnits")
				row.Item("Ramp") = Utilities.FormatValue(ControlContext.resolve(var).value("CurrentUnits"))
		End Select
		Validate()
	End Sub
#End Region

End Class
