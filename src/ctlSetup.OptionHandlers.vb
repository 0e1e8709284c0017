' Event handlers for a setup form, partial to ctlSetup. They validate the phases and reactions tab
' pages, enable or disable dependent inputs when option checkboxes and radio buttons change, edit
' the key-component set, and apply run-mode changes to the simulation and the node tree. Both
' validators read the page's previous validity first and raise PageValidChanged only when the
' result differs. Key-component edits replace the whole set and set ReInit once. Run-mode changes
' share mHideNodes: nodes hidden earlier are reinserted before a new removal.
Imports System.Runtime.InteropServices

Partial Friend Class ctlSetup
    Inherits ctlABSForm

#Region " ------- Background validation --------"
    ''' <summary>
    ''' Key components are checked only in the two vapor-liquid-liquid phase modes. There must be at
    ''' least one key component, not every component, each one must be in the component list, and
    ''' none may be the inert component. In any other phase mode the error is simply cleared.
    ''' </summary>
    Private Sub tpgPhases_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgPhases.Validated
        Dim Valid As Boolean = True
        Dim oldvalid As Boolean
        Dim strComp As String
        Dim vComp As New ArrayList
        Dim vKeyComps As Object
        Dim errMsg As String = ""

        ' The previous validity is read before any checks, so the change event fires only when
        ' validity actually flips.
        oldvalid = Utils.PageValidP(CType(sender, TabPage))
        Dim ValidPhases As String = ControlContext.validphases.value

        Dim nComps As Integer = ControlContext.ComponentList.components.count

        If ValidPhases = mVAPORLIQUIDLIQUID Or ValidPhases = mVAPORLIQUIDLIQUIDCONDENSER Then
            If (lstKeyComponents.Items.Count = 0) Then
                Valid = False
                errMsg = "No key component specified"
                AppendMsg(errMsg)
                ErrProvider.SetError(gpbKeyComp, errMsg)
            ElseIf (lstKeyComponents.Items.Count = nComps) Then
                Valid = False
                errMsg = "All components cannot be selected as key components"
                AppendMsg(errMsg)
                ErrProvider.SetError(gpbKeyComp, errMsg)
            Else
                ' The component collection is copied into an ArrayList so that Contains can test
                ' whether each key component belongs to the set.
                vKeyComps = ControlContext.ComponentList.components
                For Each strComp In vKeyComps
                    vComp.Add(strComp)
                Next

                vKeyComps = ControlContext.KeyComps.value
                For Each strComp In vKeyComps
                    If (Not (vComp.Contains(strComp))) Then
                        Valid = False
                        errMsg = "Key component " + strComp + " not in component set"
                        AppendMsg(errMsg)
                        ErrProvider.SetError(gpbKeyComp, errMsg)
                    ElseIf Valid Then
                        ErrProvider.SetError(gpbKeyComp, "")
                    End If
                Next
            End If

            'Verify that Inert is not selected as Key component
            Dim inertcomp As String = ControlContext.Inert.value
            ' The inert check is skipped once an earlier check has failed, so the group box keeps
            ' showing the first failure.
            If (inertcomp <> "" And Valid) Then
                vKeyComps = ControlContext.KeyComps.value
                For Each strComp In vKeyComps
                    If (strComp = inertcomp) Then
                        Valid = False
                        errMsg = "Inert component " + strComp + " cannot be a key component"
                        AppendMsg(errMsg)
                        ErrProvider.SetError(gpbKeyComp, errMsg)
                    End If
                Next
            End If
        Else
            ErrProvider.SetError(gpbKeyComp, "")
        End If

        If oldvalid <> Valid Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), Valid)
        End If
    End Sub

    ''' <summary>
    ''' A reaction model is required whenever reactions are checked. A solid catalyst is rejected
    ''' when reactions occur in all stages, unless the configuration is Pot.
    ''' </summary>
    Private Sub tpgReactions_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgReactions.Validated
        Dim Valid As Boolean = True
        Dim vb As New ArrayList
        Dim errMsg As String = ""
        Dim oldvalid As Boolean


        oldvalid = Utils.PageValidP(CType(sender, TabPage))
        Dim reactionmode As String = ControlContext.ReactionMode.value
        Dim catalystpresent As Boolean = ControlContext.Pot.CatPresent.value
        Dim config As String = ControlContext.Configuration.value


        ' The branches are exclusive, so a blank model is reported even if the catalyst rule would
        ' also fail.
        If chkReactions.Checked AndAlso Me.cmbColumnReactionModel.Text.Trim = String.Empty Then
            Valid = False
            errMsg = "Reaction Model must be specified when Reactions are present"
            AppendMsg(errMsg)
            ErrProvider.SetError(grpReactions, errMsg)
        ElseIf chkReactions.Checked And reactionmode = "All stages" And catalystpresent And config <> "Pot" Then
            Valid = False
            errMsg = "Solid catalyst is not allowed when when reaction occur in all stages"
            AppendMsg(errMsg)
            ErrProvider.SetError(grpReactions, errMsg)
        Else
            ErrProvider.SetError(grpReactions, "")
        End If

        If oldvalid <> Valid Then
            RaiseEvent PageValidChanged(CType(sender, TabPage), Valid)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' The phase is removed only if it is listed, so repeated calls have no further effect.
    ''' </summary>
    Private Sub DeleteInvalidPhases(ByVal strPhase As String)
        If cmbValidPhases1.Items.Contains(strPhase) Then
            cmbValidPhases1.Items.Remove(strPhase)
        End If
    End Sub

    ''' <summary>
    ''' The default is applied only when it is a listed choice and nothing is selected yet, so an
    ''' existing selection is kept.
    ''' </summary>
    Private Sub SetDefaultValidPhases(ByVal strDefault As String)
        If cmbValidPhases1.Items.Contains(strDefault) Then
            If IsNothing(cmbValidPhases1.SelectedItem) Then
                cmbValidPhases1.SelectedItem = strDefault
            End If
        End If
    End Sub

#Region "-------Solid Catalyst-------"

    ''' <summary>
    ''' When checked, the radio buttons, volume and density are left to HandleIgnoreVolumeChange, so
    ''' the ignore-volume setting is respected. When unchecked, all of them are disabled.
    ''' </summary>
    Private Sub HandleSolidCatalystPresentChange()

        If chkSolidCatalystPresent.Checked Then
            EnableSolidCatalystPresent(True)
            HandleIgnoreVolumeChange()
        Else
            EnableSolidCatalystPresent(False)
            EnableVolumnAndDensityRadioButton(False)
            EnableVolume(False)
            EnableDensity(False)
        End If

    End Sub

    ''' <summary>
    ''' If volume is not ignored, exactly one of volume or density is enabled, chosen by
    ''' rbCatalystVolume.
    ''' </summary>
    Private Sub HandleIgnoreVolumeChange()

        If chkIgnoreVolume.Checked Then
            EnableVolumnAndDensityRadioButton(False)
            EnableVolume(False)
            EnableDensity(False)
        Else
            EnableVolumnAndDensityRadioButton(True)
            If rbCatalystVolume.Checked Then
                EnableVolume(True)
                EnableDensity(False)
            Else
                EnableVolume(False)
                EnableDensity(True)
            End If
        End If

    End Sub
#End Region

#Region "-------Assume Phase Equilibrium-------"

    ''' <summary>
    ''' Acts only in standalone mode. The mass-transfer inputs stay off while equilibrium is
    ''' assumed. Otherwise the gas input needs a phase string containing "Vapor", and the solid
    ''' input needs vapor-liquid-solid or solid-liquid.
    ''' </summary>
    Private Sub HandleAssumePhaseEquilibriumChange()

        If Utilities.IsStandAlone = True Then
            Dim ValidPhases As String = ControlContext.validphases.value

            If rbAssumePhaseEquilibrium.Checked Then
                EnableKLAgas(False)
                EnableKLAsolid(False)
            Else
                If ValidPhases.Contains("Vapor") Then
                    EnableKLAgas(True)
                Else
                    EnableKLAgas(False)
                End If

                If ValidPhases = mVAPORLIQUIDSOLID Or ValidPhases = mSOLIDLIQUID Then
                    EnableKLAsolid(True)
                Else
                    EnableKLAsolid(False)
                End If
            End If

            ' The library script is notified after every change in standalone mode, whichever
            ' radio button is set.
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "NotifyFittingCase", "PhaseEquilibrium")

        End If

    End Sub
#End Region

#Region "------- Vent Vapor-------"

    Private Sub HandleVentVaporChange()

        If chkVentVapor.Checked Then
            EnableVenting(True)
        Else
            EnableVenting(False)
        End If

    End Sub
#End Region

#Region "-------- Key Components ------------"
    ''' <summary>
    ''' Builds a fresh string set from the current key components plus the choices, then assigns it
    ''' back as a whole. ReInit is raised only on its false-to-true transition, and only outside
    ''' standalone mode.
    ''' </summary>
    Private Sub AddKeyComps(ByVal choices As Collection)
        Dim currvalue As Object = ControlContext.KeyComps.value
        Dim newvalue As Object = ControlContext.newstringset
        Dim val As String

        'start with the current value
        For Each val In currvalue
            newvalue.addvalues(val)
        Next

        'add the values from the choices
        For Each val In choices
            newvalue.addvalues(val)
        Next

        'set the new value
        ControlContext.keycomps.value = newvalue

        If Not ControlContext.ReInit.value Then
            ControlContext.ReInit.value = True
            If Not Utilities.IsStandAlone Then
                ControlContext.RaiseParameterChanged("ReInit")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AddKeyComps: it copies the current set, removes each choice, assigns the result and
    ''' flags ReInit the same way.
    ''' </summary>
    Private Sub RemoveKeyComps(ByVal choices As Collection)
        Dim currvalue As Object = ControlContext.KeyComps.value
        Dim newvalue As Object = ControlContext.newstringset
        Dim val As String

        'add the values from the currvalue to newvalue
        For Each val In currvalue
            newvalue.addvalues(val)
        Next

        'remove the values from the choices
        For Each val In choices
            newvalue.removevalues(val)
        Next

        'set the new value
        ControlContext.keycomps.value = newvalue
        If Not ControlContext.ReInit.value Then
            ControlContext.ReInit.value = True
            If Not Utilities.IsStandAlone Then
                ControlContext.RaiseParameterChanged("ReInit")
            End If
        End If
    End Sub

#End Region
#Region " ------------- Run mode ------------"
    ''' <summary>
    ''' The previous IsInitialising value is saved and restored, so a call made during an outer
    ''' initialisation leaves that flag set.
    ''' </summary>
    Private Sub FilterRunMode()
        Dim strConfig As String = ControlContext.Configuration.value
        Dim wasInitialising As Boolean = Utils.IsInitialising
        ' The refill is initialisation: the combo's selection events must not write the run mode.
        Utils.IsInitialising = True
        Utils.InitialiseCombo(BSTop.cmbRunMode, "", Nothing)

        ' Fitting is offered only for the Pot configuration. For any other configuration it is
        ' removed from the refilled list.
        If strConfig <> "Pot" Then
            If BSTop.cmbRunMode.Items.Contains(ABSRunMode.Fitting.ToString) Then
                BSTop.cmbRunMode.Items.Remove(ABSRunMode.Fitting.ToString)
            End If
        End If
        Utils.IsInitialising = wasInitialising
    End Sub

    Private Sub HandleRunModeChange()

        ' Hidden nodes are reinserted first, so each removal starts from the full tree. Clearing
        ' mHideNodes afterwards stops the same nodes from being inserted twice.
        Try
            'remove/restore nodes as necessary
            If Not mHideNodes Is Nothing Then
                RestoreRemovedNodes()
                mHideNodes = Nothing
            End If

            ' Maps the chosen mode onto the simulation: Fitting becomes Estimation, Simulation
            ' becomes Dynamic, and Optimization is kept as is. Any other value changes neither the
            ' simulation nor the tree, but EnableConfiguration still runs.
            Select Case CStr(ControlContext.ABSRunMode.value)
                Case "Fitting"
                    ControlContext.Application.Simulation.RunMode = RunMode.Estimation.ToString
                    RemoveInvalidNodesFromTreeView(strFittingNodes, False)
                Case "Simulation"
                    ControlContext.Application.Simulation.RunMode = RunMode.Dynamic.ToString
                    RemoveInvalidNodes()
                Case RunMode.Optimization.ToString
                    ControlContext.Application.Simulation.RunMode = RunMode.Optimization.ToString
                    RemoveInvalidNodes()
            End Select
            EnableConfiguration()
        Catch ex As Exception
            Dim strException As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strException)
        End Try
    End Sub

    Private Sub RestoreRemovedNodes()
        Dim objNode As System.Windows.Forms.TreeNode
        Dim tmpEntry As System.Collections.Generic.KeyValuePair(Of Integer, System.Windows.Forms.TreeNode)

        Try
            ' Each node goes back at its stored index. Every insert shifts the nodes after it, so
            ' the positions match only when entries are visited in ascending index order.
            For Each tmpEntry In mHideNodes
                objNode = tmpEntry.Value
                objNode.NodeFont = Utils.NormalFont
                BSTop.tvwNodeTree.Nodes.Insert(tmpEntry.Key, objNode)
            Next
        Catch ex As Exception
            Dim strException As String = ex.Message & vbNewLine & ex.Source & vbNewLine & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbNewLine & strException)
        End Try

    End Sub

    ''' <summary>
    ''' The list of nodes to hide depends on the checked configuration radio button. If none is
    ''' checked, nothing is removed.
    ''' </summary>
    Private Sub RemoveInvalidNodes()
        If Me.rbTank.Checked = True Then
            RemoveInvalidNodesFromTreeView(strNotSimuOptimTankNodes, True)
        ElseIf Me.rbTankOverheadCondenser.Checked = True Then
            RemoveInvalidNodesFromTreeView(strNotSimuOptimTankOverheadCondenserNodes, True)
        ElseIf Me.rbBatchDistillationColumn.Checked = True Then
            RemoveInvalidNodesFromTreeView(strNotSimuOptiomBatchDistillationColumnNodes, True)
        End If
    End Sub
#End Region

End Class
