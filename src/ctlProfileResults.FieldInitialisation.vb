' Sets up the profile results tabs when the form is initialised, and does nothing for the "Pot"
' configuration or the "Fitting" run mode. InitialiseFields first works out from the reflux drum
' and condenser settings where stage arrays start (arrayBase) and how many extra rows come before
' stage 1 (rowBase). It stores these in fields before calling each table builder and then
' UpdateResults. BuildTPFQTable fills the basis combo and the view controls with isNavigating set,
' then clears it and refreshes the table.
Partial Class ctlProfileResults
    Inherits ctlABSForm

    'to handle (recursive) changes to combo box selections because of variable units:

#Region "       *** Initialise the form ***"
    Public Overrides Sub InitialiseFields()
        If ControlContext.Configuration.value = "Pot" _
        Or ControlContext.ABSRunMode.value = "Fitting" Then
            Exit Sub
        Else
            If Utilities.IsStandAlone Then
                ' hide the plot buttons
                grdTPFQ.HidePlot()
                grdCompositions.HidePlot()
                grdHoldup.HidePlot()
                grdReactions.HidePlot()
                grdProperties.HidePlot()
                grdFlooding.HidePlot()
            End If

            MyBase.InitialiseFields()
            HelpProviderProfileResults.HelpNamespace = MyBase.ABDHelpProvider.HelpNamespace

            rootPath = ControlContext.GetPath
            numberStages = ControlContext.NStageAct.Value
            'can cope with four cases
            'no condenser, no condenser drum
            'drum, no condenser
            '2 condensers, no condenser drum
            'drum, 2condensers

            'Drum and 2nd condenser occupy stage 0 and 1 respectively
            'Array base always starts at 1
            arrayBase = 1
            ' arrayBase starts at 1 and drops by one each for a drum and a second condenser, so it
            ' ends at 1, 0 or -1; for example, drum plus second condenser gives -1.
            If Equals(ControlContext.RefluxDrum.Value, "Yes") Then
                arrayBase -= 1
                bHasDrum = True
            Else
                bHasDrum = False
            End If
            If System.Text.RegularExpressions.Regex.IsMatch( _
            ControlContext.Condenser.CondenserType.value, "2nd condenser") Then
                arrayBase -= 1
                bHasCondenser2 = True
            Else
                bHasCondenser2 = False
            End If

            ' The mapping is -1 to 2 rows, 0 to 1 row and 1 to none, so rowBase equals 1 minus
            ' arrayBase.
            Select Case arrayBase
                Case -1
                    rowBase = 2
                Case 0
                    rowBase = 1
                Case Else
                    rowBase = 0
            End Select

            BuildTPFQTable()
            BuildCompositionTable()
            BuildHoldupTable()
            BuildReactionsTable()
            BuildPropertiesTable()
            BuildFloodingTable()
            UpdateResults()

            Dim msg As String
            ' Display a warning disabled transport properties
            If ControlContext.CalcProps.value _
            Or Not Utilities.IsStandAlone Then
                msg = ""
            Else
                msg = "Calculation of transport properties disabled on Reporting form, Contents tab"
            End If
            ' An empty message clears the error mark on pnlDummy, so the warning shows only when
            ' standalone with CalcProps off.
            ErrProvider.SetError(pnlDummy, msg)
            ' Removing the Reactions tab shifts the indexes, so TabPages(0) is read after removal.
            If Not Utilities.IsStandAlone Then tabProfileResults.TabPages.Remove(tpgReactions)
            tabProfileResults.TabPages(0).Select()
        End If
    End Sub

    Private Sub InitialiseTPFQView()
        If ControlContext.StoreOpStepResults.value = True Then
            rbTPFQOp.Enabled = True
            Utils.InitialiseCombo(cboTPFQOpStep, "", Nothing)
            ' If ResultsView is neither value, no radio button is set here.
            Select Case ControlContext.ResultsView.value
                Case "Current"
                    rbTPFQCurrent.Checked = True
                    cboTPFQOpStep.Enabled = False
                Case "Operating step"
                    rbTPFQOp.Checked = True
                    cboTPFQOpStep.Enabled = True
            End Select
        Else
            rbTPFQCurrent.Checked = True
            rbTPFQOp.Enabled = False
            cboTPFQOpStep.Enabled = False
        End If
    End Sub
    Private Sub BuildTPFQTable()
        'all values are entered as molar
        isNavigating = True
        cboTPFQBasis.Items.Clear()
        cboTPFQBasis.Items.Add("Mass")
        cboTPFQBasis.Items.Add("Mole")
        ' FindString does a case-insensitive prefix match and gives -1 if nothing matches, which
        ' leaves no basis selected.
        cboTPFQBasis.SelectedIndex = _
        cboTPFQBasis.FindString(ControlContext.Resolve("ResultsBasis").Value)

        InitialiseTPFQView()

        ' isNavigating is cleared before UpdateTPFQTable so the refresh runs in the normal state.
        isNavigating = False
        UpdateTPFQTable()
    End Sub

#End Region
End Class
