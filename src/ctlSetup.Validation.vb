' Handles edits on the setup control and keeps its validity up to date. List double-clicks move
' key components back to the available list. Text boxes commit their number on Leave or Enter, and
' unit combos, check boxes and radio buttons commit their own values; each handler then calls
' Validate. Validate runs tabSetupTabs_Validated, which clears ErrorMsg, checks the pages and
' shows the gathered messages. The isInitialising flag holds back commits and validation while the
' form is being filled. Structural edits set bReactorConfigChanged, which ctlSetup_Leave reads to
' notify the fitting case.
Option Strict Off
Option Explicit On
Imports BSUnits
Partial Friend Class ctlSetup
    Inherits ctlABSForm


	''' <summary>
	''' Copies the selected names into a Collection before moving them, because SelectedItems tracks
	''' the list box live, and removing items while looping over it would shift that collection
	''' under the loop.
	''' </summary>
	Private Sub lstKeyComponents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstKeyComponents.DoubleClick
        Dim SelItems As ListBox.SelectedObjectCollection = CType(sender, ListBox).SelectedItems
        Dim compoundName As String
        Dim compounds As Collection
        compounds = New Collection
        If SelItems.Count <> 0 Then
            Dim maxsel As Integer = SelItems.Count - 1
            For i As Integer = 0 To maxsel
                compoundName = CType(SelItems.Item(i), String)
                compounds.Add(compoundName)
            Next
            For Each compoundName In compounds
                lstAllComponents.Items.Add(compoundName)
                lstKeyComponents.Items.Remove(compoundName)
            Next
            ' Remove buttons stay enabled only while some key component is left. Add buttons are
            ' always enabled, since the moved names are now available to add back.
            If lstKeyComponents.Items.Count = 0 Then
                EnableRemoveButtons(False)
            Else
                EnableRemoveButtons(True)
            End If
            EnableAddButtons(True)

            ' Passes the same names that were moved, so the stored key components follow the list
            ' boxes.
            RemoveKeyComps(compounds)

            ' Only user edits mark the reactor configuration as changed; ctlSetup_Leave later
            ' reads that flag. Filling the form during initialisation neither validates nor marks
            ' it.
            If Not isInitialising Then
                Validate()
                bReactorConfigChanged = True
            End If

        End If
	End Sub

    ''' <summary>
    ''' Same flow as lstKeyComponents_DoubleClick, but for the APlus pair of lists and their APlus
    ''' button helpers; both feed RemoveKeyComps.
    ''' </summary>
    Private Sub lstKeyComponentsAPlus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstKeyComponentsAPlus.DoubleClick
        Dim SelItems As ListBox.SelectedObjectCollection = CType(sender, ListBox).SelectedItems
        Dim compoundName As String
        Dim compounds As Collection
        compounds = New Collection
        If SelItems.Count <> 0 Then
            Dim maxsel As Integer = SelItems.Count - 1
            For i As Integer = 0 To maxsel
                compoundName = CType(SelItems.Item(i), String)
                compounds.Add(compoundName)
            Next
            For Each compoundName In compounds
                lstAllComponentsAPlus.Items.Add(compoundName)
                lstKeyComponentsAPlus.Items.Remove(compoundName)
            Next
            If lstKeyComponentsAPlus.Items.Count = 0 Then
                EnableRemoveButtonsAPlus(False)
            Else
                EnableRemoveButtonsAPlus(True)
            End If
            EnableAddButtonsAPlus(True)

            RemoveKeyComps(compounds)

            If Not isInitialising Then
                Validate()
                bReactorConfigChanged = True
            End If

        End If
    End Sub

	Private Sub rbAssumePhaseEquilibrium_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAssumePhaseEquilibrium.CheckedChanged
		Dim rb As RadioButton
		rb = CType(sender, RadioButton)

        ' The phase-equilibrium choice is committed through its group box, and the dependent
        ' controls are updated before validation runs.
        If Not isInitialising Then
            Utils.StringUpdate(Me.grpInterPhaseMassTransfer, "")
            HandleAssumePhaseEquilibriumChange()
            If Not isInitialising Then
                Validate()
                bReactorConfigChanged = True
            End If
        End If
	End Sub

	''' <summary>
	''' NumberUpdate sits outside the isInitialising guard, so the value is committed even while the
	''' form is being filled; only validation is held back.
	''' </summary>
	Private Sub txtKLAgas_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKLAgas.Leave
		Utils.NumberUpdate(sender)
		If Not isInitialising Then
			Validate()
		End If
	End Sub

	Private Sub txtKLAgas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKLAgas.KeyPress
		' Enter mirrors Leave. Setting e.Handled stops the carriage return from being processed
		' further by the text box.
		If e.KeyChar = Microsoft.VisualBasic.vbCr Then
			Utils.NumberUpdate(sender)
            If Not isInitialising Then
                Validate()
            End If
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Passes the paired value box with the combo so the units update applies to txtKLAgas. Unlike
	''' the Leave handler, nothing is committed while initialising.
	''' </summary>
	Private Sub cmbKLAgasUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKLAgasUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, Me.txtKLAgas)
            Validate()
        End If
	End Sub

    Private Sub txtKLAsolid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKLAsolid.Leave
        Utils.NumberUpdate(sender)
        If Not isInitialising Then
            Validate()
        End If
    End Sub

    Private Sub txtKLAsolid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKLAsolid.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.vbCr Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then
                Validate()
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the gas units combo, tied to txtKLAsolid.
    ''' </summary>
    Private Sub cmbKLAsolidUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKLAsolidUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, Me.txtKLAsolid)
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the units box commits the chosen units, as leaving a value box commits its value.
    ''' </summary>
    Private Sub cmbKLAsolidUOM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKLAsolidUOM.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.vbCr Then
            If Not isInitialising Then
                Utils.UnitsUpdate(sender, Me.txtKLAsolid)
                Validate()
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The check box is committed first, so HandleVentVaporChange works from the new setting before
    ''' validation and the configuration-changed flag.
    ''' </summary>
    Private Sub chkVentVapor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVentVapor.CheckedChanged

        If Not isInitialising Then
            Utils.BooleanUpdate(Me.chkVentVapor, False)
            HandleVentVaporChange()
            If Not isInitialising Then
                Validate()
                bReactorConfigChanged = True
            End If
        End If
    End Sub

    Private Sub txtVent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVent.Leave
        Utils.NumberUpdate(sender)
        If Not isInitialising Then
            Validate()
        End If
    End Sub

    Private Sub txtVent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVent.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.vbCr Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then
                Validate()
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub cmbVentUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVentUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, Me.txtVent)
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' The new model choice is committed and the library script then runs. This change validates
    ''' but does not set bReactorConfigChanged.
    ''' </summary>
    Private Sub cmbColumnReactionModel_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumnReactionModel.SelectedValueChanged

        If Not isInitialising Then

            Utils.StringUpdate(Me.cmbColumnReactionModel, "")

            'Delete the reaction set
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript("BatchSep", "DeleteRxnModelReference")

            Validate()
        End If

	End Sub

	''' <summary>
	''' Shared by both radio buttons. CheckedChanged fires for the button being cleared as well as
	''' the one being set, so the Checked test commits and validates only once per switch.
	''' </summary>
	Private Sub rbInAllStages_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbInPotOnly.CheckedChanged, rbInAllStages.CheckedChanged

        If Not isInitialising Then
            If CType(sender, RadioButton).Checked Then
                Utils.StringUpdate(Me.grpReactions, "")
                Validate()
            End If
        End If
	End Sub

	''' <summary>
	''' Same commit, handle, validate and mark order as the vent check box. Here validation is
	''' guarded only once.
	''' </summary>
	Private Sub chkSolidCatalystPresent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSolidCatalystPresent.CheckedChanged
        If Not isInitialising Then
            Utils.BooleanUpdate(Me.chkSolidCatalystPresent, False)
            HandleSolidCatalystPresentChange()
            Validate()
            bReactorConfigChanged = True
        End If
	End Sub

    Private Sub txtMass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCatalystMass.Leave
        Utils.NumberUpdate(sender)
        If Not isInitialising Then
            Validate()
        End If
    End Sub

    Private Sub txtCatalystMass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCatalystMass.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.vbCr Then
            Utils.NumberUpdate(sender)
            If Not isInitialising Then
                Validate()
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub cmbMassUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCatalystMassUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, Me.txtCatalystMass)
            Validate()
        End If
    End Sub

    ''' <summary>
    ''' Ignore-volume follows the same commit, handle, validate and mark order.
    ''' </summary>
    Private Sub chkIgnoreVolume_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIgnoreVolume.CheckedChanged
        If Not isInitialising Then
            Utils.BooleanUpdate(Me.chkIgnoreVolume, False)
            HandleIgnoreVolumeChange()
            Validate()
            bReactorConfigChanged = True
        End If
    End Sub

	Private Sub rbCatalystVolume_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCatalystVolume.CheckedChanged
		' Volume and density entry are exclusive: the checked radio enables one and disables the
		' other. This runs even while initialising, so the enabled state matches the loaded
		' choice.
		If rbCatalystVolume.Checked Then
			EnableVolume(True)
			EnableDensity(False)
		Else
			EnableVolume(False)
			EnableDensity(True)
        End If
        If rbCatalystVolume.Checked Then
            EnableVolume(True)
            EnableDensity(False)
        Else
            EnableVolume(False)
            EnableDensity(True)
        End If

        ' The choice itself is committed through grpCatalyst only on user edits.
        If Not isInitialising Then
            Utils.StringUpdate(Me.grpCatalyst, "")
            Validate()
            bReactorConfigChanged = True
        End If

	End Sub

	''' <summary>
	''' Catalyst volume and density use the same Leave/Enter/units pattern as the mass-transfer
	''' boxes.
	''' </summary>
	Private Sub txtCatalystVolume_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCatalystVolume.Leave
		Utils.NumberUpdate(sender)
        If Not isInitialising Then
            Validate()
        End If
	End Sub

	Private Sub txtCatalystVolume_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCatalystVolume.KeyPress
		If e.KeyChar = Microsoft.VisualBasic.vbCr Then
			Utils.NumberUpdate(sender)
            If Not isInitialising Then
                Validate()
            End If
			e.Handled = True
		End If
	End Sub

	Private Sub cmbCatalystVolumeUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCatalystVolumeUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, Me.txtCatalystVolume)
            Validate()
        End If
	End Sub

	Private Sub txtCatalystDensity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCatalystDensity.Leave
		Utils.NumberUpdate(sender)
        If Not isInitialising Then
            Validate()
        End If
	End Sub

	Private Sub txtCatalystDensity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCatalystDensity.KeyPress
		If e.KeyChar = Microsoft.VisualBasic.vbCr Then
			Utils.NumberUpdate(sender)
            If Not isInitialising Then
                Validate()
            End If
			e.Handled = True
		End If
	End Sub

	Private Sub cmbCatalystDensityUOM_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCatalystDensityUOM.SelectedValueChanged
        If Not isInitialising Then
            Utils.UnitsUpdate(sender, Me.txtCatalystDensity)
            Validate()
        End If
	End Sub

	''' <summary>
	''' Reacts to a change notice for one named variable, then revalidates.
	''' </summary>
	Public Overrides Sub ACMValueChanged(ByVal var As String)

        If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then
            ' execute the remainder of this sub only for the last in a series of scenarios 
            Exit Sub
        End If

		' Matching is on the exact name, case included, unlike the case-folded test above.
		' Run-mode related names are acted on only when running standalone.
		Select Case var

            Case ACMValidAtt
                ValidAttHandler(var)
        
            Case "ABSRunMode"
                If Utils.IsStandAlone Then HandleRunModeChange()

            Case "Configuration"
                If Utils.IsStandAlone Then
                    FilterRunMode()
                    HandleRunModeChange()
                End If

            Case "Pot.ModelDetail", "SimOption"
                If Utils.IsStandAlone Then HandleRunModeChange()


            Case "ExperimentsSet"
                ' when a scenario is deleted and that deletion cascades to the RFDs
                ' so that the set of laboratory fitting experments specified in the default scenario
                ' no longer matches the scenario, then we clear the specification of the data set 
                ' to be simulated.
                Dim defaultExperiment As String
                Dim LabExpString As String
                Dim found As Boolean = False

                defaultExperiment = ControlContext.currentexperiment.value
                ' Scans every entry, so an empty ExperimentsSet leaves found False and clears the
                ' current experiment. Example: current "Exp2" with set {"Exp1"} is cleared to "",
                ' but with set {"Exp1","Exp2"} it is kept.
                For Each LabExpString In ControlContext.ExperimentsSet.value
                    If LabExpString = defaultExperiment Then
                        found = True
                    End If
                Next
                If Not found Then
                    ControlContext.currentexperiment.value = ""
                End If


		End Select

        ' Runs for every name that passes the early exit, including names matching no case.
        Validate()
	End Sub

	''' <summary>
	''' Image index 0 marks a valid node and 1 an invalid one. A valid page does not set Valid True
	''' directly; it revalidates the whole control, because another page may still fail. An invalid
	''' page sets Valid False at once.
	''' </summary>
	Private Sub ValidChangeHandler(ByVal sender As ctlABSForm)
        Dim value As ATNodeControl
		value = CType(sender, ATNodeControl)
		If value.Valid Then
			value.TreeNode.ImageIndex = 0
			value.TreeNode.SelectedImageIndex = 0
            Validate()
        Else
			value.TreeNode.ImageIndex = 1
			value.TreeNode.SelectedImageIndex = 1
            Valid = False
		End If
	End Sub

    ''' <summary>
    ''' Runs the page checks first, so ErrorMsg, error providers and PageValidChanged events are
    ''' current before the base validation. It then returns Valid as it stands afterwards.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Dim e As New System.EventArgs
        tabSetupTabs_Validated(tabSetupTabs, e)
        MyBase.Validate()
        Return Valid
    End Function

	

    ''' <summary>
    ''' Notifies the fitting case only when a structural edit was made and the program is running
    ''' standalone. The flag is not reset here.
    ''' </summary>
    Private Sub ctlSetup_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        If bReactorConfigChanged And Utils.IsStandAlone Then
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "NotifyFittingCase", "Setup")
        End If
    End Sub

    ''' <summary>
    ''' ErrorMsg is emptied first so AppendMsg gathers only this pass's messages; ShowHelp gets an
    ''' empty string when nothing failed. Phases and reactions are checked only when standalone.
    ''' </summary>
    Private Sub tabSetupTabs_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSetupTabs.Validated

        ErrorMsg = ""

        tpgConfiguration_Validated(tpgConfiguration, e)

        If Utils.IsStandAlone Then

            tpgPhases_Validated(tpgPhases, e)     'add in new phases
            tpgReactions_Validated(tpgReactions, e)

        End If

        BSTop.ShowHelp(ErrorMsg)

    End Sub


	''' <summary>
	''' thisvalid holds the page's prior validity, and isValid starts True and is cleared by each
	''' failing check. Example: a page that was valid, with Run Mode Fitting and a non-Shortcut
	''' detail, ends False, so PageValidChanged is raised with False.
	''' </summary>
	Private Sub tpgConfiguration_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgConfiguration.Validated
		Dim isValid As Boolean = True
		Dim thisvalid As Boolean
		Dim msg As String = ""

		Dim CompList As New System.Collections.ArrayList()
		Dim c As String
		Dim CL As Object

		thisvalid = Utils.PageValidP(sender)

        Dim validPhases As String = ControlContext.ValidPhases.value

		' The free-water phase options need a water component, matched exactly as "WATER" or
		' "H2O". Other spellings or cases do not count.
		If validPhases = mVAPORLIQUIDFREEWATER Or _
            validPhases = mVAPORLIQUIDFREEWATERCONDENSER Then
			Dim hasWater As Boolean = False

			For Each c In ControlContext.componentlist.components
				If c = "WATER" Or c = "H2O" Then hasWater = True : Exit For
			Next

            If Not hasWater Then
                isValid = False
                msg = "WATER or H2O must be present in the component set when Valid Phases= Vapor-Liquid-FreeWater or Vapor-Liquid-FreeWaterCondenser"
                AppendMsg(msg)
                ErrProvider.SetError(cmbValidPhases1, msg)
            Else
                ErrProvider.SetError(cmbValidPhases1, "")
            End If

        End If

        If Utils.IsStandAlone Then
            ' set error provider for fitting Run Mode / Pot Detail
            Dim str As String = ControlContext.Configuration.value
            ' The experiment check fails only when all four hold: simulate-experiment is chosen,
            ' Configuration is "Pot", detail is "Shortcut", and the current experiment is empty.
            Dim strModelDetail As String = ControlContext.Pot.ModelDetail.value

            If ControlContext.ABSRunMode.value = "Fitting" _
                And strModelDetail <> "Shortcut" Then
                isValid = False
                msg = "Model Detail must be Shortcut when Run Mode=Fitting "
                AppendMsg(msg)
                ErrProvider.SetError(grpModelDetail, msg)
            Else
                ErrProvider.SetError(grpModelDetail, "")
            End If

            ' set error provider for SimulateExperiment
            If rbSimulateExperiment.Checked And str = "Pot" And strModelDetail = "Shortcut" And _
                ControlContext.CurrentExperiment.value = "" Then
                msg = "Experiment must be specified"
                AppendMsg(msg)
                ErrProvider.SetError(cmbSimulateExperiment, msg)
                isValid = False
            Else
                ErrProvider.SetError(cmbSimulateExperiment, "")
            End If
        End If


        ' Key components are checked only when not standalone, and only for the two
        ' vapor-liquid-liquid phase options. Any other option clears the error.
        If Not Utils.IsStandAlone Then

            'check key components
            '******************************************************************************************
            ' if phases = vapor-liquid-liquid check that all components specified in KeyComps are in 
            ' the component set.
            '******************************************************************************************

            If validPhases = mVAPORLIQUIDLIQUID Or _
               validPhases = mVAPORLIQUIDLIQUIDCONDENSER Then

                ' An empty APlus list fails on its own, without looking at KeyComps.
                If lstKeyComponentsAPlus.Items.Count = 0 Then
                    isValid = False
                    msg = "No key component specified"
                    AppendMsg(msg)
                    ErrProvider.SetError(grpKeyCompAPlus, msg)

                Else

                    ' Copies the component list into an ArrayList so each key can be looked up
                    ' with Contains.
                    CL = ControlContext.ComponentList.components

                    For Each c In CL
                        CompList.Add(c)
                    Next

                    CL = ControlContext.KeyComps.value
                    ' keyMissing stops a later present key from clearing an error already set.
                    ' Every missing key is appended to ErrorMsg, but the provider shows the last
                    ' one. Example: keys {A, X, B} with X absent: A clears, X sets the error, and
                    ' B leaves it.
                    Dim keyMissing As Boolean = False
                    For Each c In CL
                        If Not CompList.Contains(c) Then
                            isValid = False
                            keyMissing = True
                            msg = "Key component " & c & " not in component set"
                            AppendMsg(msg)
                            ErrProvider.SetError(grpKeyCompAPlus, msg)
                        ElseIf Not keyMissing Then
                            ErrProvider.SetError(grpKeyCompAPlus, "")
                        End If

                    Next

                End If

            Else
                'If validPhases not A+, clear KeyComp error provider.
                ErrProvider.SetError(grpKeyCompAPlus, "")
            End If
        End If

        ' PageValidChanged is raised only when the result differs from the prior validity, so
        ' repeated passes with no change raise nothing.
        If thisvalid <> isValid Then
            RaiseEvent PageValidChanged(sender, isValid)

        End If
    End Sub


End Class
