' Drives the reaction-configuration page. InitialiseReactions loads a KINPROCLib.ProcCfg (KinProc)
' from the ACM control context, builds TableRxnCfg from its reactions and binds that table to
' grdKinCfg. The add and edit buttons open frmEditStoic on KinProc and TableRxnCfg, then write
' KinProc back through IKinProcUtil.UpdateACMFromKinProc and rebuild the summary grids. KinProc,
' TableRxnCfg, m_CRs and the isInitialising and IsEditingRxn flags are shared across these
' methods, so InitialiseReactions must run before either button handler indexes the table or the
' reaction list. Copy and CopyReactionModel round-trip through a fresh ProcCfg and then copy
' custom-reaction variables with CopyCustomVars.
Partial Friend Class ctlReactionModel
	Inherits ATNodeControl

    ''' <summary>
    ''' On leaving the page, edits are pushed to ACM first. Then any temporary "Test" type is
    ''' removed and its flag cleared. Only when the model changed is the library script
    ''' NotifyFittingCase invoked with this control's Index.
    ''' </summary>
    Private Sub ctlReactionModel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

        UpdateACM()

        'in case we put in a dummy reaction model remove it
        If bDummyModelExists Then
            oSim.RemoveType("Test")
            bDummyModelExists = False
        End If

        If bReactionModelChanged Then
            'fire the fitting calc so that cases can be set up
            ControlContext.Application.Simulation.Flowsheet.InvokeLibraryScript(BSTop.LibraryName, "NotifyFittingCase", "ReactionModel", Me.Index)
        End If


    End Sub

    ''' <summary>
    ''' Reactions are loaded first because the phase combo reads KinProc.ValidPhase and both summary
    ''' grids depend on the freshly built KinProc.
    ''' </summary>
    Private Sub InitializeConfigureFields()
        InitialiseReactions()
        FillKineticsCombo(CmbPhase, KinProc.ValidPhase, CmbPhase.SelectedItem)
        Call InitialisegrdDrivingForceSummary()
        Call InitialisegrdKineticSummary()
    End Sub

    ''' <summary>
    ''' Rebuilds a CustomReaction wrapper in m_CRs for each reaction whose Class is "Custom", keyed
    ''' by reaction name. RxnCfg is indexed from 1 to Count. The shared RxnName field is left
    ''' holding the last reaction's name.
    ''' </summary>
    Private Sub InitialiseCustomReactions()
        If Me.KinProc.RxnCfg.Count > 0 Then
            For rxn As Integer = 1 To KinProc.RxnCfg.Count
                RxnName = KinProc.RxnCfg(rxn).Name

                If KinProc.RxnCfg(rxn).Class = "Custom" Then
                    ' Any existing entry under the same name is dropped first, so the Add below
                    ' never meets a key that is already present.
                    If m_CRs.ContainsKey(RxnName) Then m_CRs.Remove(RxnName)
                    m_CR = New CustomReaction(ControlContext, RxnName)
                    m_CRs.Add(RxnName, m_CR)
                End If
            Next
        End If
    End Sub

    Private Sub InitialiseReactions()
        Dim sErr As String
        Dim RxnCfgString As String

        Try
            sErr = "InitialiseReactions: "
            ' Without a control context there is no spec to read, and the tables and grid are left
            ' as they were.
            If ControlContext Is Nothing Then Exit Sub

            'create tables
            TableRxnCfg = Nothing
            TableKineticSummary = Nothing
            TableDrivingForceSummary = Nothing

            ' New empty tables are created on every call, so the grid is rebound to fresh data
            ' rather than to rows from an earlier load.
            TableRxnCfg = New DataTable
            TableKineticSummary = New DataTable
            TableDrivingForceSummary = New DataTable

            sErr = "InitialiseReactions: setup RxnCfg"
            ' get the RxnCfg from the spec
            ' ----------------------------
            RxnCfgString = ControlContext.getpath()
            ' A new ProcCfg is filled from ACM. The property option is copied from the top-level
            ' context beforehand so the load sees the same setting.
            KinProc = New KINPROCLib.ProcCfg
            ControlContext.PropOption.value = BSTop.ControlContext.Prop.PropOption.value

            IKinProcUtil.InitKinProcFromACM(ControlContext, KinProc)
            ' Runs after the load because it walks the just-read KinProc.RxnCfg.
            InitialiseCustomReactions()

            ' create the reaction configuration table
            ' ---------------------------------------
            sErr = "Initialise Reactions: creating RxnRecordSet"
            ' The table is built from KinProc.RxnCfg and only then bound and selected, so grid row
            ' order follows reaction order.
            IKinProcUtil.ConstructRxnCfgRecordSetNet(TableRxnCfg, KinProc.RxnCfg)
            UpdateKinCfgGridNet(TableRxnCfg)

            Validate()

        Catch excep As System.Runtime.InteropServices.COMException
            Dim ss As String = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & ss)
        Catch excep As Exception
            Dim ss As String = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & ss)
        End Try

        btnNew.Focus()

    End Sub

    ''' <summary>
    ''' Reads this control's spec into a new ProcCfg and writes it into the target's context. Custom
    ''' variables are then copied separately. As a side effect, this control's KinProc field is
    ''' replaced.
    ''' </summary>
    Public Overrides Sub Copy(ByVal target As ATNodeControl)

        If Me.ControlContext Is Nothing Then Exit Sub

        KinProc = New KINPROCLib.ProcCfg
        IKinProcUtil.InitKinProcFromACM(ControlContext, KinProc)
        IKinProcUtil.UpdateACMFromKinProc(target.ControlContext, KinProc)

        'copy custom vars
        CopyCustomVars(Me.ControlContext, target.ControlContext)

    End Sub
    ''' <summary>
    ''' Same round trip in the opposite direction: the source context is read and this control's
    ''' context is written.
    ''' </summary>
    Private Sub CopyReactionModel(ByVal SourceControlContext As Object)
        'copy from the source reaction model (eg from a top level table)

        If Me.ControlContext Is Nothing Then Exit Sub

        KinProc = New KINPROCLib.ProcCfg
        IKinProcUtil.InitKinProcFromACM(SourceControlContext, KinProc)
        IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)

        'copy custom vars
        CopyCustomVars(SourceControlContext, ControlContext)

    End Sub

    ''' <summary>
    ''' Works late-bound on two ACM contexts. For each reaction name in Source.RxnSet whose RxnClass
    ''' is "Custom", it copies the variable name list, then the variable values, then the rate
    ''' expression and its status. Target must already have a RxnParam entry for every source
    ''' reaction name; both callers write the reaction set first.
    ''' </summary>
    Private Sub CopyCustomVars(ByVal Source As Object, ByVal Target As Object)

        Dim srxn As String
        Dim oSrxn As Object
        Dim oDstRxn As Object
        Dim vNames As Object
        Dim vName As String

        Dim oSrcCustVar As Object
        Dim oDstCustVar As Object

        Dim aSrcVars As Object
        Dim aDstVars As Object

        Dim m As Integer

        Dim srcVar As Object

        If Source Is Nothing Or Target Is Nothing Then Exit Sub

        'copy custom vars
        'add any missing custom variables from the current reaction model
        For Each srxn In Source.RxnSet.value
            oSrxn = Source.RxnParam(srxn)
            oDstRxn = Target.RxnParam(srxn)

            ' Reactions of other classes are skipped, since only custom reactions carry Custom(1)
            ' data.
            If oSrxn.RxnClass.value = "Custom" Then

                'copy the custom variable names
                vNames = oSrxn.Custom(1).VarNameList.value
                ' Names are written before values, so the target's CustomVars collection holds
                ' each name before it is looked up below.
                oDstRxn.Custom(1).VarNameList.value = vNames

                'then copy the values
                For Each vName In vNames
                    oSrcCustVar = oSrxn.Custom(1).CustomVars(vName)
                    oDstCustVar = oDstRxn.Custom(1).CustomVars(vName)

                    ' Source and destination variables are matched by position, not by name, so
                    ' both searches must return variables in the same order.
                    aSrcVars = oSrcCustVar.FindMatchingVariables("~", "Fixed", "", True, True, True, True)
                    aDstVars = oDstCustVar.FindMatchingVariables("~", "Fixed", "", True, True, True, True)

                    ' The destination list is indexed from 1, so m starts at 1 and advances even
                    ' when a value is skipped.
                    m = 1 'start indexing from 1
                    For Each srcVar In aSrcVars
                        ' Empty source values leave the destination untouched. For example, source
                        ' values 2.0, "", 5.0 set destination items 1 and 3 and leave item 2 as it
                        ' was.
                        If CStr(srcVar.value) <> "" Then
                            aDstVars.Item(m).value = srcVar.value
                        End If
                        m = m + 1
                    Next

                Next
                oDstRxn.custom(1).RateExpression.value = oSrxn.custom(1).RateExpression.value
                oDstRxn.custom(1).RateExpressionStatus.value = oSrxn.custom(1).RateExpressionStatus.value

            End If

        Next

    End Sub

    ''' <summary>
    ''' Binds the table and reselects the reaction being edited. iRxn is 1-based and 0 means none,
    ''' so iRxn = 3 selects Rows(2) and 0 selects the first row.
    ''' </summary>
    Private Sub UpdateKinCfgGridNet(ByRef DTable As DataTable)

        grdKinCfg.DataSource = DTable

        ' position on the row currently being edited
        ' ------------------------------------------
        If grdKinCfg.Rows.Count > 0 Then
            If iRxn = 0 Then
                grdKinCfg.Rows(0).Selected = True
            Else
                grdKinCfg.Rows(iRxn - 1).Selected = True
            End If
        End If

        ' present the grid sensibly
        ' -------------------------
        grdKinCfg.DisplayLayout.Bands(0).Columns(0).Hidden = True    ' id key not needed
        ' Stoichiometry is shown read-only in system colours and cannot be activated in the grid.
        grdKinCfg.DisplayLayout.Bands(0).Columns("Stoichiometry").CellAppearance.BackColor = SystemColors.Control
        grdKinCfg.DisplayLayout.Bands(0).Columns("Stoichiometry").CellAppearance.ForeColor = SystemColors.ControlText
        grdKinCfg.DisplayLayout.Bands(0).Columns("Stoichiometry").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        grdKinCfg.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn

    End Sub


    ''' <summary>
    ''' Appends a default PowerLaw reaction to KinProc and a matching row to TableRxnCfg, then opens
    ''' frmEditStoic in new mode. Cancel removes both again; OK writes KinProc to ACM. The Finally
    ''' block always clears IsEditingRxn and isInitialising.
    ''' </summary>
    Private Sub btnNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNew.Click

        Dim rxn As Short

        Dim oNewRxn As KINPROCLib.Rxn
        Dim NewRxnCfg As KINPROCLib.RxnCollection
        Dim nrxn As Short
        Dim newRxnName As String

        Dim rowNew As DataRow
        Dim iNewRxn As Integer

        IsEditingRxn = True

        Try

            newRxnName = ""
            oNewRxn = New KINPROCLib.Rxn
            NewRxnCfg = New KINPROCLib.RxnCollection

            oNewRxn.Name = newRxnName
            oNewRxn.Class = "PowerLaw"
            oNewRxn.Status = "On"
            oNewRxn.Stoic = ""
            oNewRxn.Phase = "Liquid"
            oNewRxn.CBasis.Name = "Molarity"
            oNewRxn.RBasis.Name = "Reac-Vol"
            oNewRxn.KMethod = "Standard"
            oNewRxn.KeqMethod = "Rigorous"
            oNewRxn.dHOpt = "Calculated" 'Standard/Calculated
            oNewRxn.Phase_dH = "Vapor"
            oNewRxn.RateUnitVol = "kmol/cum-s"
            oNewRxn.RateUnitCatWt = "kmol/kg-s"
            oNewRxn.PresUnit = "N/sqm"
            oNewRxn.RevParamCalc = "Automatic"

            ' copy the KinCls data for this reaction classification
            ' -----------------------------------------------------
            Call copyVarGrp(KinProc.KinModule.KinCls(oNewRxn.Class).NDRxn, oNewRxn.NDRxn)
            Call copyVarGrp(KinProc.KinModule.KinCls(oNewRxn.Class).DistRxn, oNewRxn.DistRxn)

            ' set all values to zero (not real units conversion values)
            ' -------------------------------------------------------
            For Each v As KINPROCLib.Var In oNewRxn.NDRxn.Var
                v.value = 0.0#
            Next
            For Each v As KINPROCLib.Var In oNewRxn.DistRxn.Var
                v.value = 0.0#
            Next


            ' set up reasonable starting values

            oNewRxn.NDRxn.Var.item("TRef").value = 25
            oNewRxn.NDRxn.Var.item("TRef").Unit = "C"
            oNewRxn.NDRxn.Var.item("TRef_dH").value = 25
            oNewRxn.NDRxn.Var.item("TRef_dH").Unit = "C"

            InitRxnExponent(oNewRxn)


            ' create a new reaction list with this extra reaction in
            ' ------------------------------------------------------
            For rxn = 1 To KinProc.RxnCfg.Count()
                nrxn = NewRxnCfg.AddRxn(KinProc.RxnCfg(rxn))
            Next
            nrxn = NewRxnCfg.AddRxn(oNewRxn)

            ' use the new reaction list
            ' -------------------------
            KinProc.RxnCfg = NewRxnCfg


            ' update the row
            ' --------------
            rowNew = TableRxnCfg.NewRow()
            ' The flag is raised while the row is added and selected, and cleared once selection
            ' is done.
            isInitialising = True

            ' Computed before the row is added, so with 2 existing rows iNewRxn is 3, the new
            ' reaction's 1-based position in both TableRxnCfg and KinProc.RxnCfg.
            iNewRxn = TableRxnCfg.Rows.Count + 1

            rowNew.Item("Name") = newRxnName
            rowNew.Item("IRxn") = iNewRxn
            IKinProcUtil.UpdateDataRowFromRxn(rowNew, oNewRxn)

            TableRxnCfg.Rows.Add(rowNew)
            ' deselect all rows
            grdKinCfg.Selected.Rows.Clear()
            grdKinCfg.Selected.Cells.Clear()

            ' The appended row is the last one, so it alone ends up selected.
            grdKinCfg.Rows(TableRxnCfg.Rows.Count - 1).Selected = True
            isInitialising = False


            ' cancel means remove the new reaction, reset its values
            ' ------------------------------------------------------
            oNewRxn = Nothing
            NewRxnCfg = Nothing

            'edit the details of the new reaction if ok is selected

            Dim frmReac As New frmEditStoic(ControlContext, iNewRxn, KinProc, TableRxnCfg, True, BSTop, Me)
            frmReac.Parent = Nothing
            frmReac.TopLevel = True
            frmReac.txtRxnName.Focus()
            frmReac.txtRxnName.Select()
            frmReac.ControlBox = False
            frmReac.ShowDialog()

            ' On cancel, the reaction is removed by whatever name the dialog left on it, or by ""
            ' if none was set. RejectChanges then drops the added row along with any other
            ' uncommitted table changes.
            If frmReac.bCancel Then
                If KinProc.RxnCfg(iNewRxn).Name Is Nothing Then
                    newRxnName = ""
                Else
                    newRxnName = KinProc.RxnCfg(iNewRxn).Name
                End If
                KinProc.RxnCfg.Remove(newRxnName)
                TableRxnCfg.RejectChanges()
            Else
                'update the reaction model (without releasing model)
                IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)


            End If
            frmReac.Dispose()

            'update driving forces and kinetics
            isInitialising = True
            InitialisegrdKineticSummary()
            InitialisegrdDrivingForceSummary()
            isInitialising = False

            'update controls (in case activation conditions have changed)
            Validate()

            btnNew.Focus()

            IsEditingRxn = False

		Catch excep As System.Runtime.InteropServices.COMException
			Dim ss As String = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
			Utils.ABMMsgBox("COM exception: " & vbCrLf & ss)
		Catch excep As Exception
			Dim ss As String = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
			Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & ss)


		Finally
			IsEditingRxn = False
			isInitialising = False
		End Try
	End Sub

	''' <summary>
	''' Edits exactly one existing reaction in frmEditStoic, then rebuilds the summaries and writes
	''' KinProc back to ACM. Zero or several selected rows only produce a message.
	''' </summary>
	Private Sub btnEditStoic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditStoic.Click

		Dim itemp As Integer
		Dim sRxnName As String

		IsEditingRxn = True

		Try
			' Selected cells are promoted to row selection, so selecting a cell counts as
			' selecting its reaction.
			If grdKinCfg.Selected.Cells.Count > 0 Then
				For Each oCell As Infragistics.Win.UltraWinGrid.UltraGridCell In grdKinCfg.Selected.Cells
					oCell.Row.Selected = True
				Next
			End If

			' With a single reaction it is selected automatically, and no explicit selection is
			' needed.
			If grdKinCfg.Rows.Count = 1 Then
				grdKinCfg.Rows(0).Selected = True
			End If

			Dim iRowCount As Int32 = grdKinCfg.Selected.Rows.Count

			If iRowCount = 0 Then
				Utils.ABMMsgBox("A Reaction must be selected")

			ElseIf iRowCount > 1 Then
				Utils.ABMMsgBox("Only one reaction can be edited at a time")

			Else

				' for each selected row (loop should execute once only)
				' ------------------------------------------------------
				For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdKinCfg.Selected.Rows

					' The row's visible position is used as the index into TableRxnCfg, so grid
					' rows must appear in table order for the right reaction name to be found.
					itemp = oRow.VisibleIndex

                    sRxnName = TableRxnCfg.Rows(itemp).Item("Name")

                    ' Opened in edit mode with the reaction name. OK and Cancel are hidden, so the
                    ' dialog's changes apply directly to KinProc, which is written to ACM after
                    ' the loop.
                    Dim frmReac As New frmEditStoic(ControlContext, sRxnName, KinProc, TableRxnCfg, False, BSTop, Me)
                    frmReac.Parent = Nothing
                    frmReac.TopLevel = True

                    'hide buttons
                    frmReac.btnOK.Visible = False
                    frmReac.btnCancel.Visible = False

                    frmReac.ShowDialog(Me)

                    Validate()

                    'update driving forces and kinetics
                    isInitialising = True
                    InitialisegrdKineticSummary()
                    InitialisegrdDrivingForceSummary()
                    isInitialising = False

                Next

                'update reaction model
                IKinProcUtil.UpdateACMFromKinProc(ControlContext, KinProc)

            End If

            IsEditingRxn = False


        Catch excep As System.Runtime.InteropServices.COMException
            Dim ss As String = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("COM exception: " & vbCrLf & ss)
        Catch excep As Exception
            Dim ss As String = excep.Message & vbCrLf & excep.Source & vbCrLf & excep.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & ss)
        Finally
            IsEditingRxn = False
        End Try

	End Sub

End Class
