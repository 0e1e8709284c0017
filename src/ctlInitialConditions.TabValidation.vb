' Validates the Main and Initial Charge tab pages of the initial-conditions control, and also
' handles the receiver grid columns, the condition combo, context help and one numeric write. Each
' Validated handler reads settings from ControlContext and flags the offending controls on
' ErrProvider. It compares the new validity with the page's earlier state from Utils.PageValidP
' and raises PageValidChanged only when the two differ. RemoveEmptyOption limits the condition
' combo to the condenser setups that can start Empty. UpdateValue range-checks a value, writes it
' through a resolved route, and then commits or rolls back the bound DataTable.
Imports Infragistics.Win.UltraWinGrid
Imports ACMControls
Imports ACM
Imports SourceLibrary
Imports RxnXML

Partial Friend Class ctlInitialConditions
    Inherits ctlABSForm

    ''' <summary>
    ''' Its arguments match those the Validated handlers pass when they raise PageValidChanged: the
    ''' tab page and its new validity.
    ''' </summary>
    Public Delegate Sub PageValidChangedEventHandler(ByVal sender As System.Windows.Forms.TabPage, ByVal state As Boolean)
    Public Delegate Sub ValidChangedEventHandler(ByVal sender As System.Windows.Forms.UserControl)

    ''' <summary>
    ''' Derives page validity from the initial condition. Empty or Initial charge with a non-Pot
    ''' configuration needs a partial condenser, a spec other than Vapor fraction and calculated
    ''' pressures, and may also need an inert. Total reflux is rejected for a Pot configuration or
    ''' liquid-only phases. Any other condition value leaves the page valid.
    ''' </summary>
    Private Sub tpgMain_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpgMain.Validated
        Dim PVal As Boolean = True
        Dim oldPageValid As Boolean
        Dim InertOK As Boolean = False
        Dim errMsg As String = ""
        Dim theVal As String
        Dim theCondensertype As String
        Dim theCondenserPS As String
        Dim theCondensertype2 As String = ""
        Dim theConfig As Object = ControlContext.ValidPhases.value
        Dim theConfiguration As Object = ControlContext.Configuration.value
        Dim theInitialcond As String = ControlContext.InitialCond.value
        Dim theSimOption As String = ControlContext.SimOption.value
        Dim theModelDetail As String = ControlContext.Pot.ModelDetail.value

        ' The earlier state is read before any checks, so the event fires only on a real
        ' transition.
        oldPageValid = Utils.PageValidP(CType(sender, TabPage))
        InertOK = True

        ' Under Total reflux InertOK stays True, so the inert error on cmbInert is cleared further
        ' down.
        If theInitialcond <> "Total reflux" Then
            If ControlContext.inert.value <> "" Then
                Dim theComponentName As String = CType(ControlContext.inert.value, String)
                Dim theComponent As String
                ' Assume no match until a component name equals the inert name exactly. The loop
                ' does not stop early, so duplicate names change nothing.
                InertOK = False
                For Each theComponent In ControlContext.ComponentList.components
                    If theComponent = theComponentName Then
                        ' A match found
                        InertOK = True
                    End If
                Next

            Else
                ' A blank inert is acceptable only for the Liquid-Only and Solid-Liquid phase
                ' settings. Every other phase setting counts as missing an inert.
                If theConfig = "Liquid-Only" Or theConfig = "Solid-Liquid" Then
                    InertOK = True
                Else
                    InertOK = False
                End If
            End If
        End If

        If theInitialcond = "Empty" Or theInitialcond = "Initial charge" Then
            If theConfiguration <> "Pot" Then
                theCondensertype = ControlContext.Condenser.CondenserType.value
                ' "2nd" anywhere in the type marks a second condenser. Only then is Condenser2(1)
                ' read; otherwise theCondensertype2 stays empty and the check at 68 is skipped.
                If System.Text.RegularExpressions.Regex.IsMatch(theCondensertype, "2nd") Then
                    theCondensertype2 = ControlContext.Condenser2(1).CondenserType.value
                End If
                theVal = ControlContext.Condenser.PartialSpec.value
                theCondenserPS = ControlContext.PressureHoldups.value

                ' The anchored pattern accepts any type that begins with Partial, so "Partial,
                ' with 2nd condenser" passes and "Total" fails. errMsg is still empty here, so
                ' this line is assigned rather than appended.
                If Not System.Text.RegularExpressions.Regex.IsMatch(theCondensertype, "^(Partial)") Then
                    errMsg = vbCrLf & _
                    "Condenser type = Partial or Partial, with 2nd condenser"
                End If


                If theCondensertype2 <> "" AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(theCondensertype2, "^(Partial)") Then
                    errMsg = errMsg & vbCrLf & _
                    "Condenser 2 type = Partial"
                End If

                ' Only the exact spec Vapor fraction is rejected.
                If theVal = "Vapor fraction" Then
                    errMsg = errMsg & _
                    vbCrLf & "Condenser spec type = Temperature or Coolant temperature"
                End If

                If theCondenserPS <> "Calculated" Then
                    errMsg = errMsg & _
                    vbCrLf & "Pressure profiles and holdups = Calculated"
                End If

                ' The heading is prepended once, after all condenser lines are collected, so it
                ' appears only when at least one requirement failed. Inert messages added later
                ' follow it.
                If errMsg <> "" Then

                    errMsg = "To start with Empty or Initial Charge, " & _
                    "the following conditions must be specified: " & _
                     errMsg
                End If
            End If

            ' A missing inert is always an error for Empty. For Initial charge it is an error only
            ' when pad gas is used; otherwise InertOK is reset so that cmbInert is cleared below.
            If Not InertOK Then
                If theInitialcond = "Empty" Then
                    ' The new line is joined with a line break only when earlier text exists, so
                    ' the message never starts with a blank line.
                    errMsg = IIf(errMsg <> "", errMsg & vbCrLf & _
                    "Inert component must be specified if initial condition is Empty", _
                     "Inert component must be specified if initial condition is Empty")
                    ErrProvider.SetError(cmbInert, "Inert component must be specified")
                ElseIf ControlContext.UsePadGas.value Then
                    errMsg = IIf(errMsg <> "", errMsg & vbCrLf & _
                    "Inert component must be specified", _
                     "Inert component must be specified")
                Else
                    InertOK = True
                End If
            End If
            ' Any collected text makes the page invalid. An empty errMsg is passed on too, so the
            ' text on cmbCondition is replaced on every validation.
            If errMsg <> "" Then
                PVal = False
            End If
            AppendMsg(errMsg)
            ErrProvider.SetError(cmbCondition, errMsg)

            'Check Pot Msgs
        ElseIf theInitialcond = "Total reflux" Then
            ' Both Total reflux messages can accumulate. For example, Pot with Liquid-Only
            ' produces two lines.
            If theConfiguration = "Pot" Then
                errMsg = "Initial condition cannot be Total Reflux" & _
                " when Configuration=Pot"
            End If
            If theConfig = "Liquid-Only" Or theConfig = "Solid-Liquid" Then
                errMsg = IIf(errMsg <> "", errMsg & vbCrLf & _
                    "Initial condition cannot be Total Reflux" & _
                    " when Valid Phases = Liquid-Only or Solid-Liquid ", _
                    "Initial condition cannot be Total Reflux" & _
                    " when Valid Phases=Liquid-Only or Solid-Liquid ")
            End If
            If errMsg <> "" Then
                PVal = False
            End If
            AppendMsg(errMsg)
            ErrProvider.SetError(cmbCondition, errMsg)

        End If

        ' The final InertOK alone decides cmbInert's error. In the pad-gas case this is the only
        ' place cmbInert gets flagged.
        If Not InertOK Then
            ErrProvider.SetError(cmbInert, "Inert component must be specified")
        Else
            ErrProvider.SetError(cmbInert, "")
        End If

        ' Why turn off required fields simulation type of experiment and setup = shortcut?
        If theConfiguration = "Pot" And theModelDetail = "Shortcut" _
        And theSimOption = "Experiment" Then

            ' Messages set above stay on ErrProvider, but the page is still reported valid for
            ' this combination.
            PVal = True
        End If
        ' Comparing with the state read at the start avoids repeated events when validity is
        ' unchanged.
        If oldPageValid <> PVal Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), PVal)
        End If
    End Sub
    ''' <summary>
    ''' Validates the Initial Charge page. Only a stand-alone run checks the compositions, so an
    ''' embedded run always yields a valid page unless the state changes elsewhere.
    ''' </summary>
    Private Sub tpgInitialCharge_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpgInitialCharge.Validated

        Dim PVal As Boolean = True
        Dim theInitialcond As String
        Dim theSimOption As String
        Dim theConfiguration As Object
        Dim theModelDetail As String
        Dim oldPageValid As Boolean

        theConfiguration = ControlContext.Configuration.value
        theInitialcond = ControlContext.InitialCond.value
        theSimOption = ControlContext.SimOption.value
        theModelDetail = ControlContext.Pot.ModelDetail.value
        oldPageValid = Utils.PageValidP(CType(sender, TabPage))

        If Utilities.IsStandAlone Then
            ' CheckZeroComposition returning False marks the compositions panel and the page
            ' invalid. Passing clears the panel's error.
            If Not CheckZeroComposition() Then
                ErrProvider.SetError(pnlCompositions, "Non-zero composition must be specified for the initial charge.")
                PVal = False
            Else
                ErrProvider.SetError(pnlCompositions, "")
            End If
        End If

        If theConfiguration = "Pot" And theModelDetail = "Shortcut" _
        And theSimOption = "Experiment" Then

            ' The same Pot/Shortcut/Experiment override as the Main page, applied after the
            ' composition check.
            PVal = True
        End If
        If oldPageValid <> PVal Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), PVal)
        End If
    End Sub

    ''' <summary>
    ''' Leaves one composition column visible in band 0. The loop starts at index 1, so column 0
    ''' keeps its current visibility. For columns Name, A and B with colName B, A is hidden and B is
    ''' shown.
    ''' </summary>
    Private Sub ShowGridColumn(ByVal grd As ctlARMGridInf, ByVal colName As String)
        Dim i As Integer
        Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn
        For i = 1 To grd.Grid.DisplayLayout.Bands(0).Columns.Count - 1
            col = grd.Grid.DisplayLayout.Bands(0).Columns(i)
            If col.Key <> colName Then
                col.Hidden = True
            End If
        Next
        col = grd.Grid.DisplayLayout.Bands(0).Columns(colName)
        ' A key with no matching column leaves every column from index 1 hidden and sets no
        ' caption.
        If Not col Is Nothing Then
            col.Hidden = False
            ' The caption depends on which grid is passed: grdInitComp gets the fresh-charge title
            ' and every other grid gets the initial title.
            If grd Is grdInitComp Then
                col.Header.Caption = "Fresh charge composition"
            Else
                col.Header.Caption = "Initial composition"
            End If
        End If
        ' The last visible column is stretched to fill the remaining grid width.
        grd.Grid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
    End Sub

    ' Kludge to try to get this page to support both pressure drops with a pot
    Private Sub RemoveEmptyOption()
        ' Empty is kept only for calculated pressures, a condenser type exactly equal to Partial,
        ' and a Temperature or Coolant temperature spec. Unlike the prefix test during validation,
        ' "Partial, with 2nd condenser" fails this equality. On failure Empty is removed, Total
        ' reflux is selected and the combo and its label are locked.
        Dim thePressHoldups As String = ControlContext.PressureHoldups.value
        Dim theCondenserType As String = ControlContext.Condenser.CondenserType.value
        Dim theCondenserPS As String = ControlContext.Condenser.PartialSpec.value
        If Not (thePressHoldups = "Calculated" And theCondenserType = "Partial" _
                And (theCondenserPS = "Coolant temperature" Or theCondenserPS = "Temperature")) Then
            If cmbCondition.Items.Contains("Empty") Then
                cmbCondition.Items.Remove("Empty")
            End If
            cmbCondition.SelectedItem = "Total reflux"
            cmbCondition.Enabled = False
            lblCondition.Enabled = False
        Else
            ' Re-enabling the controls leaves the combo's item list unchanged.
            cmbCondition.Enabled = True
            lblCondition.Enabled = True
        End If

    End Sub


#Region "Help"
    ''' <summary>
    ''' Every help handler passes its own control and the shared HelpProviderInitialConditions to
    ''' Utilities.callHTMLHelp.
    ''' </summary>
    Private Sub HH_tabInitialConditions( _
            ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabInitialConditions.HelpRequested
        Utilities.callHTMLHelp(ControlContext, tabInitialConditions, Me.HelpProviderInitialConditions)

    End Sub

    ''' <summary>
    ''' Help for the Main page.
    ''' </summary>
    Private Sub HH_tpgMain( _
            ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMain.HelpRequested

        Utilities.callHTMLHelp(ControlContext, tpgMain, Me.HelpProviderInitialConditions)
    End Sub

    ''' <summary>
    ''' Help for the Initial Charge page.
    ''' </summary>
    Private Sub HH_tpgInitialCharge( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgInitialCharge.HelpRequested

        Utilities.callHTMLHelp(ControlContext, tpgInitialCharge, Me.HelpProviderInitialConditions)
    End Sub

    ''' <summary>
    ''' Help for the receiver recycle page.
    ''' </summary>
    Private Sub HH_tpgReceiverRecycle( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgReceiverRecycle.HelpRequested

        Utilities.callHTMLHelp(ControlContext, tpgReceiverRecycle, Me.HelpProviderInitialConditions)
    End Sub

    ''' <summary>
    ''' Help for the distillate receivers page.
    ''' </summary>
    Private Sub HH_tpgDistReceivers( _
            ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgDistReceivers.HelpRequested

        Utilities.callHTMLHelp(ControlContext, tpgDistReceivers, Me.HelpProviderInitialConditions)
    End Sub

    ''' <summary>
    ''' Help for the SD receivers page.
    ''' </summary>
    Private Sub HH_tpgSDReceivers( _
              ByVal sender As System.Object, _
              ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgSDReceivers.HelpRequested

        Utilities.callHTMLHelp(ControlContext, tpgSDReceivers, Me.HelpProviderInitialConditions)
    End Sub

    ' This is not an ACM Parameter so it is done differently
    Private Sub UpdateValue(ByVal theValue As Double, _
                            ByVal route As String, _
                            ByVal mTable As DataTable)

            ' Does nothing while isInitialising. Otherwise it resolves route and reads the bounds
            ' and current value in current units. An out-of-range value throws one of the two
            ' custom exceptions, which are caught below to roll back mTable and show the range.
            ' For example, bounds 0 and 100 with 150 give "It must be between 0 and 100".
            Dim reinitialize As Boolean = False
            If Not isInitialising Then
                Dim vo As Object = ControlContext.resolve(route)
                Dim low As Double = vo.lower("CurrentUnits")
                Dim high As Double = vo.upper("CurrentUnits")
                Dim currentVal As Double = vo.value("CurrentUnits")

                'Get Current and previous values to check if they both 0
                'Changing a value of zero will cause ACM to Activate
                Try
                    If theValue < low Then
                        Dim descr As String = ControlContext.resolve(route).Description
                        Throw New BatchSepTooLowValueException( _
                                "Value for " + descr + " is out of range." + vbCrLf + _
                                "It must be between " + CStr(low) + " and " + CStr(high))
                    ElseIf theValue > high Then
                        Dim descr As String = ControlContext.resolve(route).Description
                        Throw New BatchSepTooHighValueException( _
                                "Value for " + descr + " is out of range." + vbCrLf + _
                                "It must be between " + CStr(low) + " and " + CStr(high))
                    Else
                        'If the new value is same as existing value - don't call ACM as
                        ' ACM catches this and produces a pointless Parameter changed
                        If theValue <> currentVal Then
                            ' The variable is written only when the value changes and no
                            ' simulation has advanced. A missing ACMEvents counts as stopped, and
                            ' a stopped run at SimTime 0.0 qualifies; a paused run past time zero
                            ' does not.
                            If ACMEvents Is Nothing Then
                                reinitialize = True
                            ElseIf Not ACMEvents.Running And ACMEvents.SimTime = 0.0 Then
                                reinitialize = True
                            End If
                        End If
                        If reinitialize Then
                            ' Outside an Aspen Plus host the value is always written in current
                            ' units. Inside Aspen Plus a unitless variable is written without a
                            ' unit qualifier.
                            If ControlContext.Application.AppName <> "Aspen Plus" Then
                                vo.value("CurrentUnits") = theValue
                            Else
                                If vo.units("CurrentUnits") = "" Then
                                    vo.value = theValue
                                Else
                                    vo.value("CurrentUnits") = theValue
                                End If
                            End If

                            ' ReInit is set only once. The parameter-changed notice goes out only
                            ' when the control is not stand-alone.
                            If Not ControlContext.ReInit.value Then
                                ControlContext.ReInit.value = True
                                If Not Utilities.IsStandAlone Then ControlContext.RaiseParameterChanged("ReInit")
                            End If
                        End If
                    End If
                    ' Pending table edits are committed on every non-throwing path, including when
                    ' the variable was left unwritten because the value was equal or a run had
                    ' advanced.
                    mTable.AcceptChanges()
                Catch sr As BatchSepTooLowValueException
                    mTable.RejectChanges()
                    Utils.ABMMsgBox(sr.Message)
                Catch hr As BatchSepTooHighValueException
                    mTable.RejectChanges()
                    Utils.ABMMsgBox(hr.Message)
                Catch ex As Exception
                    theValue = currentVal
                    ' Any other failure in the write or the ReInit update rolls back mTable and
                    ' shows a generic message instead of the exception text.
                    mTable.RejectChanges()
                    ' Can't save again 
                    Utils.ABMMsgBox("Unhandled exception in validation")
                End Try

            End If

    End Sub

#End Region
End Class
