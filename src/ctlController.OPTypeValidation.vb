' Checks whether the output variable type chosen for the controller fits the rest of the column
' setup, and flags lblOPType when it does not. ValidateOPType reads the current route's output
' location, heat-transfer mode and output type. From the location and mode it gets a heating
' option, steam spec and steam limit through GetHTOpt, GetSteamSpec and GetSteamLimit, then reads
' the split, condenser, second-condenser, pot and stream settings from ControlContext. One Select
' Case on the output type tests those settings, and each path either clears the error on lblOPType
' or sets it and passes the same text to AppendMsg. So a call appends at most one message.
Imports SourceLibrary.BatchDistillation

Partial Friend Class ctlController
	Inherits ATNodeControl

#Region "Validations"

	''' <summary>
	''' Returns True only when the selected output type is allowed for the current settings. Every
	''' path through the Select Case calls SetError on lblOPType, so the error shown after a call
	''' always reflects this call and not an earlier one.
	''' </summary>
	Private Function ValidateOPType() As Boolean
		' Starts True, and any failing path sets it to False. Nothing sets it back, so the return
		' value is False exactly when an error was set.
		Dim validOPType As Boolean = True
		Dim errString As String = ""
		Dim OutputType As String
		Dim OPMode As String
		Dim HTOptstr As String
		Dim SteamSpec As String
		Dim SteamLimit As String
		Dim SpecType As String
		Dim ConType As String
		Dim PartialSpec As String
		Dim substr As String
		' These stay empty unless the condenser type mentions a second condenser. The "2nd
		' condenser" checks in the Temperature, Subcooled temperature, Coolant mass flow rate and
		' Degree of subcooling branches then fail their literal comparisons.
		Dim Condenser2Type As String = String.Empty
		Dim Condenser2Partial As String = String.Empty
		Dim Condenser2Spec As String = String.Empty
		Dim sidedrawlist As Object
		Dim chargestreamlist As Object
		Dim configurationType As String
		Dim OPLoc As String
		Dim ModelDetail As String
		Dim ThermalSpec As String
		Dim potordetailedshortcut As Boolean

		' Each of these three lines resolves the route-specific record again and reads one field
		' from it.
		OPLoc = ControlContext.resolve(Route).OPLoc.value
		OPMode = ControlContext.resolve(Route).OPHTMode.value
		OutputType = ControlContext.resolve(Route).OPType.value

		' The results are compared below against literals such as "Specified duty", "LMTD", "Steam
		' heating" and "Fraction vaporized", or against the output type text itself.
		HTOptstr = GetHTOpt(OPLoc, OPMode)
		SteamSpec = GetSteamSpec(OPLoc, OPMode)
		SteamLimit = GetSteamLimit(OPLoc, OPMode)

		sidedrawlist = ControlContext.SDRec.value
		SpecType = ControlContext.Split.SpecType.value
		ConType = ControlContext.Condenser.CondenserType.value
		PartialSpec = ControlContext.Condenser.PartialSpec.value
		substr = ControlContext.Condenser.SubCSpec.value

		' Only .count is used on this list, and it is late-bound because the variable is declared
		' Object. A standalone control counts ChargeStreams, while any other control counts
		' AllChargeStreams.
		If Utilities.IsStandAlone Then
			chargestreamlist = ControlContext.ChargeStreams.value
		Else
			chargestreamlist = ControlContext.AllChargeStreams.value
		End If

		' IsMatch finds the pattern anywhere in the condenser type, so any type containing "2nd
		' condenser" causes Condenser2(1) to be read.
		If System.Text.RegularExpressions.Regex.IsMatch(ConType, "2nd condenser") Then
			Condenser2Type = ControlContext.Condenser2(1).CondenserType.value
			Condenser2Partial = ControlContext.Condenser2(1).PartialSpec.value
			Condenser2Spec = ControlContext.Condenser2(1).SubCSpec.value
		End If
		configurationType = ControlContext.configuration.value
		ModelDetail = ControlContext.Pot.ModelDetail.value
		ThermalSpec = ControlContext.Pot.ThermalSpec.value
		' False only for a Pot configuration whose model detail is not "Detailed". Example:
		' configuration "Pot" with ModelDetail "Shortcut" gives False, while any non-Pot
		' configuration gives True.
		potordetailedshortcut = (configurationType <> "Pot") Or (configurationType = "Pot" And ModelDetail = "Detailed")

		Select Case (OutputType)
			' Valid only when the split spec type is this exact output type and the configuration
			' is not Tank. Example: SpecType "Reflux ratio" accepts "Reflux ratio" but rejects
			' "Distillate mole flow rate".
			Case "Distillate mole flow rate", "Distillate mass flow rate", "Reflux ratio", "Reflux mole flow rate", "Reflux mass flow rate"
				If SpecType = OutputType And configurationType <> "Tank" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Duty"
				' There are two ways to pass. One is a specified-duty heating option where
				' potordetailedshortcut holds. The other is a shortcut model whose thermal spec is
				' Duty, and this second clause does not check the configuration.
				If (potordetailedshortcut And HTOptstr = "Specified duty") _
				 Or (ModelDetail = "Shortcut" And ThermalSpec = "Duty") Then

					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Mass boilup rate", "Mole boilup rate"
				' Needs a non-Pot configuration. In addition, either the heating option or a
				' shortcut thermal spec must equal the output type text itself, such as "Mole
				' boilup rate".
				If configurationType <> "Pot" And (HTOptstr = OutputType _
				   Or (ModelDetail = "Shortcut" And ThermalSpec = OutputType)) Then

					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Medium temperature"
				If potordetailedshortcut And HTOptstr = "Specified medium temperature" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Medium inlet temperature", "Medium mass flow rate"
				' Both of these output types need the LMTD heating option.
				If potordetailedshortcut And HTOptstr = "LMTD" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Steam temperature"
				'If steam heating the steam spec must be temp
				If potordetailedshortcut And HTOptstr = "Steam heating" And SteamSpec = "Temperature" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Steam pressure"
				'If steam heating the steam spec must be press
				If potordetailedshortcut And HTOptstr = "Steam heating" And SteamSpec = "Pressure" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Steam mass flow rate"
				'same goes for mass flow rate vs latent heat
				If potordetailedshortcut And HTOptstr = "Steam heating" And SteamLimit = "Latent heat" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Fraction vaporized"
				' Fraction vaporized also needs the output location to be the external exchanger.
				If potordetailedshortcut And HTOptstr = "Fraction vaporized" AndAlso OPLoc = "External exchanger" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Mass flow rate"
				' At the external exchanger, mass flow rate passes with no further check. At a
				' charge stream or side draw, at least one stream or draw must exist, and that
				' case has its own message. Any other location fails.
				Select Case OPLoc
					Case "External exchanger"
						ErrProvider.SetError(Me.lblOPType, "")
					Case "Charge stream"
						If chargestreamlist.count = 0 Then
							validOPType = False
							errString = "No charge streams available"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						Else
							ErrProvider.SetError(Me.lblOPType, "")
						End If
					Case "Side draw"
						If sidedrawlist.count = 0 Then
							validOPType = False
							errString = "No side draws available"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						Else
							ErrProvider.SetError(Me.lblOPType, "")
						End If
					Case Else
						validOPType = False
						errString = "Invalid output variable type selected"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
				End Select
			Case "Volume flow rate"
				' Volume flow rate is allowed only at a charge stream, and at least one charge
				' stream must exist.
				If OPLoc = "Charge stream" Then
					If chargestreamlist.count = 0 Then
						validOPType = False
						errString = "No charge streams available"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
					Else
						ErrProvider.SetError(Me.lblOPType, "")
					End If
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Mole flow rate"
				' Same as mass flow rate, except the external exchanger is not an accepted
				' location here.
				Select Case OPLoc
					Case "Charge stream"
						If chargestreamlist.count = 0 Then
							validOPType = False
							errString = "No charge streams available"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						Else
							ErrProvider.SetError(Me.lblOPType, "")
						End If
					Case "Side draw"
						If sidedrawlist.count = 0 Then
							validOPType = False
							errString = "No side draws available"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						Else
							ErrProvider.SetError(Me.lblOPType, "")
						End If
					Case Else
						validOPType = False
						errString = "Invalid output variable type selected"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
				End Select
			Case "Temperature"
				' For non-Pot configurations, the output location picks which temperature spec
				' must be set.
				If configurationType <> "Pot" Then
					If OPLoc = "Condenser" Then
						' The main condenser passes if its type contains "Partial" anywhere. The
						' second condenser below needs the type to equal "Partial" exactly.
						If System.Text.RegularExpressions.Regex.IsMatch(ConType, "Partial") And PartialSpec = "Temperature" Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					ElseIf OPLoc = "2nd condenser" Then
						If Condenser2Type = "Partial" And Condenser2Partial = "Temperature" Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					ElseIf OPLoc = "Pot" Then
						If configurationType = "Pot" And ModelDetail = "Shortcut" And ThermalSpec = "Temperature" Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					Else
						validOPType = False
						errString = "Invalid output variable type selected"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
					End If
				Else
					' In a Pot configuration, only the pot location with a shortcut model and a
					' Temperature thermal spec passes.
					If OPLoc = "Pot" And ModelDetail = "Shortcut" And ThermalSpec = "Temperature" Then
						ErrProvider.SetError(Me.lblOPType, "")
					Else
						validOPType = False
						errString = "Invalid output variable type selected"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
					End If
				End If

			Case "Subcooled temperature"
				' Subcooled temperature always fails in a Pot configuration. Otherwise the
				' sub-cooling spec of the chosen condenser must be Temperature.
				If configurationType <> "Pot" Then
					If OPLoc = "Condenser" Then
						If substr = "Temperature" Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					ElseIf OPLoc = "2nd condenser" Then
						If Condenser2Spec = "Temperature" Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					Else
						validOPType = False
						errString = "Invalid output variable type selected"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
					End If
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Coolant mass flow rate"
				If configurationType <> "Pot" Then
					If OPLoc = "Condenser" Then
						' Needs a partial condenser whose partial spec is coolant temperature. The
						' same substring-versus-exact difference applies here as in the
						' Temperature branch.
						If System.Text.RegularExpressions.Regex.IsMatch(ConType, "Partial") And PartialSpec = "Coolant temperature" Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					ElseIf OPLoc = "2nd condenser" Then
						If Condenser2Type = "Partial" And Condenser2Partial = "Coolant temperature" Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					Else
						validOPType = False
						errString = "Invalid output variable type selected"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
					End If
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			Case "Degree of subcooling"
				If configurationType <> "Pot" Then
					If OPLoc = "Condenser" Then
						' Compares the sub-cooling spec with the output type text, so the spec
						' must read "Degree of subcooling" exactly.
						If substr = OutputType Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					ElseIf OPLoc = "2nd condenser" Then
						If Condenser2Spec = OutputType Then
							ErrProvider.SetError(Me.lblOPType, "")
						Else
							validOPType = False
							errString = "Invalid output variable type selected"
							AppendMsg(errString)
							ErrProvider.SetError(Me.lblOPType, errString)
						End If
					Else
						validOPType = False
						errString = "Invalid output variable type selected"
						AppendMsg(errString)
						ErrProvider.SetError(Me.lblOPType, errString)
					End If
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If

			Case "Pressure"
				' Pressure is accepted only at the condenser, with no check of the condenser
				' settings.
				If OPLoc = "Condenser" Then
					ErrProvider.SetError(Me.lblOPType, "")
				Else
					validOPType = False
					errString = "Invalid output variable type selected"
					AppendMsg(errString)
					ErrProvider.SetError(Me.lblOPType, errString)
				End If
			' A single-space output type is caught explicitly. It gets the same message as any
			' unlisted type.
			Case " "
				validOPType = False
				errString = "Invalid output variable type selected"
				AppendMsg(errString)
				ErrProvider.SetError(Me.lblOPType, errString)
			Case Else
				validOPType = False
				errString = "Invalid output variable type selected"
				AppendMsg(errString)
				ErrProvider.SetError(Me.lblOPType, errString)
		End Select

		Return validOPType
	End Function

#End Region

End Class
