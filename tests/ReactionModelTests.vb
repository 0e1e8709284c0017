Imports AspenCustomModelerLibrary
Imports BatchSep

' A reaction model page's kinetics (class, phase, bases, units and the kinetic
' parameters of a reaction) and its custom reactions (variables, rate expression and validity).
Public Class ReactionModelTests

    Private Shared Sub SetValue(ByVal o As Object, ByVal path As String, ByVal v As Object)
        o.Resolve(path).Value = v
    End Sub

    ''' <summary>The reaction model RM1 (its structure on the host), as the Reaction Models manager leaves a new one.</summary>
    Private Shared Function RM1(ByVal s As Session) As Object
        Return s.Host.Simulation.Flowsheet.Reactions.Resolve("RM1")
    End Function

    ''' <summary>
    ''' Opens the page of reaction model RM1 with one reaction R1 (METHANOL -> ETHANOL) entered
    ''' through the page's New button and the stoichiometry dialog.
    ''' </summary>
    Private Shared Function PageWithReaction(ByVal s As Session) As ctlReactionModel
        Dim p = CType(s.Open("RM1"), ctlReactionModel)
        AddReaction(s, p, "R1", "METHANOL", "ETHANOL")
        Return p
    End Function

    ''' <summary>Enters a reaction through the page's New button and the stoichiometry dialog.</summary>
    Private Shared Sub AddReaction(ByVal s As Session, ByVal p As ctlReactionModel, ByVal name As String, ByVal reactant As String, ByVal product As String)
        s.Answer = Sub(f)
                       Dim d = CType(f, frmEditStoic)
                       d.txtRxnName.Text = name
                       CType(d.grdReactants.DataSource, DataTable).Rows.Add(reactant, 1.0)
                       CType(d.grdProducts.DataSource, DataTable).Rows.Add(product, 1.0)
                       d.btnOK.PerformClick()
                   End Sub
        p.btnNew.PerformClick()
        s.Pump()
    End Sub

    ''' <summary>Picks a combo item as a user does.</summary>
    Private Shared Sub Pick(ByVal s As Session, ByVal c As ComboBox, ByVal item As String)
        c.SelectedItem = item
        s.Pump()
    End Sub

    ''' <summary>Types into a grid cell as a user does: the cell's editor, then leaving it.</summary>
    Private Shared Sub EditCell(ByVal s As Session, ByVal dgv As DataGridView, ByVal row As Integer, ByVal key As Object, ByVal text As String)
        dgv.Focus()
        dgv.CurrentCell = dgv.Rows(row).Cells(key)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = text
        dgv.EndEdit()
        s.Pump()
    End Sub

    ''' <summary>Copies RM1 in the Reaction Models manager, the name typed in its name dialog.</summary>
    Private Shared Sub CopyRM1(ByVal s As Session, ByVal name As String)
        Dim m = CType(s.Open("Reaction Models"), ctlARMNodeManager)
        m.grdNodes.CurrentRowIndex = 0
        s.Answer = Sub(f)
                       CType(f, dlgNodeName).txtName.Text = name
                       CType(f, dlgNodeName).btnOK.PerformClick()
                   End Sub
        m.btnCopy.PerformClick()
        s.Pump()
    End Sub

    <Fact>
    Public Sub KineticsClassPhaseUnitsAndParameterFollowTheReaction()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            Dim r As Object = RM1(s).RxnParam("R1")
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Assert.Equal("R1:  METHANOL --> ETHANOL", CStr(p.CmbKineticsRxn.SelectedItem))
            Pick(s, p.cmbRxnClass, "LHHW")
            Assert.Equal("LHHW", CStr(r.RxnClass.Value))
            Pick(s, p.CmbPhase, "Vapor")
            Assert.Equal("[Vapor]", RM1(s).ActivePhase.Value.ToString())
            Assert.Equal("Vapor", CStr(r.Phase.Value))
            Pick(s, p.CmbCBasis, "Molarity")
            Assert.Equal("Molarity", CStr(r.CBasis.Value))
            Pick(s, p.CmbRBasis, "Cat-Wt")
            Assert.Equal("Cat-Wt", CStr(r.RBasis.Value))
            Pick(s, p.cmbRateUnitCat, "kmol/kg-hr")
            Assert.Equal("kmol/kg-hr", CStr(r.RateUnitCatWt.Value))
            Pick(s, p.cmbPresUnit, "bar")
            Assert.Equal("bar", CStr(r.PresUnit.Value))
            Assert.True(CBool(s.Block.Reinit.Value))
            ' The kinetic summary grid of the configuration tab: the pre-exponential factor, and
            ' once text that is no number, which the page refuses and leaves the value as it was.
            p.TabReactionModel.SelectedTab = p.tpgConfiguration
            s.Pump()
            p.btnKineticSummary.PerformClick()
            s.Pump()
            Assert.Equal("LHHW", CStr(p.grdKineticSummary.Rows(0).Cells("Reaction class").Value))
            s.PickCell(p.grdKineticSummary, 0, "Reaction phase", "Liquid")
            Assert.Equal("Liquid", CStr(r.Phase.Value))
            EditCell(s, p.grdKineticSummary, 0, "Ar", "2.5")
            Assert.Equal(2.5, CDbl(r.Pre_Exp.Value), 6)
            Assert.Empty(s.Messages)
            EditCell(s, p.grdKineticSummary, 0, "E", "abc")
            Assert.Equal("Validation error" & vbCrLf & "Value abc is not a number", s.Messages.First())
            Assert.Equal(0.0, CDbl(r.Act_Energy.Value), 6)
        End Using
    End Sub

    <Fact>
    Public Sub CustomReactionVariablesRateExpressionAndValidity()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            Dim c As Object = RM1(s).RxnParam("R1").Custom(1)
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Pick(s, p.cmbRxnClass, "Custom")
            Assert.Equal("Custom", CStr(RM1(s).RxnParam("R1").RxnClass.Value))
            ' The custom part is there at once: the page validates it when the user clicks elsewhere.
            p.cmbRxnClass.Focus()
            s.Control.tvwNodeTree.Focus()
            s.Pump()
            Assert.Empty(s.Messages)
            Assert.False(CBool(RM1(s).ReactionsValid.Value))
            EditCell(s, p.grdDefineVariables, 0, "Variable", "1k")
            Assert.Equal({"Variable name must start with an alphabetical  letter"}, s.Messages)
            Assert.Equal("[]", c.VarNameList.Value.ToString())
            EditCell(s, p.grdDefineVariables, 0, "Variable", "k1")
            Assert.Equal("[k1]", c.VarNameList.Value.ToString())
            Dim row = Enumerable.Range(0, p.grdDefineVariables.RowCount).First(Function(i) CStr(p.grdDefineVariables.Rows(i).Cells("Variable").Value) = "k1")
            EditCell(s, p.grdDefineVariables, row, "Value", "2")
            Assert.Equal(2.0, CDbl(c.CustomVars("k1").VarValue.Value), 6)
            EditCell(s, p.grdDefineEquations, 0, "Content", "k1*2")
            Assert.Equal("k1*2", CStr(c.RateExpression.Value))
            p.btnRateExpression.PerformClick()
            s.Pump()
            Assert.Equal("Valid", CStr(c.RateExpressionStatus.Value))
            Assert.True(CBool(RM1(s).ReactionsValid.Value))
        End Using
    End Sub

    ' A reaction the reopened page rebuilt from the block changes class in the combo and back.
    <Fact>
    Public Sub ReloadedReactionChangesClass()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            PageWithReaction(s)
            s.Open("Reaction Models")
            Dim p = CType(s.Open("RM1"), ctlReactionModel)
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Pick(s, p.cmbRxnClass, "LHHW")
            Assert.Equal("LHHW", CStr(RM1(s).RxnParam("R1").RxnClass.Value))
            Pick(s, p.cmbRxnClass, "PowerLaw")
            Assert.Equal("PowerLaw", CStr(RM1(s).RxnParam("R1").RxnClass.Value))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' Custom chosen in the kinetic summary grid: focus leaves the page without error and the
    ' Kinetics tab shows the custom grids.
    <Fact>
    Public Sub CustomFromTheSummaryGridShowsTheCustomGrids()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            p.btnKineticSummary.PerformClick()
            s.Pump()
            s.PickCell(p.grdKineticSummary, 0, "Reaction class", "Custom")
            s.Control.tvwNodeTree.Focus()
            s.Pump()
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Assert.True(p.grdDefineVariables.RowCount > 0)
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' On a new model's first visit the summary grid's phase list offers the valid phases.
    <Fact>
    Public Sub SummaryPhaseListOnTheFirstVisit()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            p.btnKineticSummary.PerformClick()
            s.Pump()
            s.PickCell(p.grdKineticSummary, 0, "Reaction phase", "Vapor")
            Assert.Equal("Vapor", CStr(RM1(s).RxnParam("R1").Phase.Value))
        End Using
    End Sub

    ' Picking a reaction on the Kinetics tab shows its own sections: an LHHW reaction's parameters,
    ' units, orders, driving force and adsorption with no custom panel in front, a Custom one's
    ' panel and variables, an Equil one's option and no driving force constants.
    <Fact>
    Public Sub PickedReactionShowsItsKinetics()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            AddReaction(s, p, "R2", "ETHANOL", "WATER")
            AddReaction(s, p, "R3", "WATER", "METHANOL")
            ' A reverse order of R1 in the block, which the reopened page reads.
            SetValue(RM1(s), "RxnParam(""R1"").ExponentRev(""ETHANOL"")", 2.0)
            s.Open("Reaction Models")
            s.Open("RM1")
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Pick(s, p.CmbKineticsRxn, p.CmbKineticsRxn.Items(1))
            Pick(s, p.cmbRxnClass, "Custom")
            EditCell(s, p.grdDefineVariables, 0, "Variable", "k2")
            Pick(s, p.CmbKineticsRxn, p.CmbKineticsRxn.Items(2))
            Pick(s, p.cmbRxnClass, "Equil")
            Pick(s, p.CmbKineticsRxn, p.CmbKineticsRxn.Items(0))
            Pick(s, p.cmbRxnClass, "LHHW")
            p.optRevParamUser.PerformClick()
            Pick(s, p.cmbRxnDirection, "Reverse")
            s.Type(p.txtAr, "2.2")
            p.TabReactionModel.SelectedTab = p.tpgConfiguration
            s.Pump()
            p.btnKineticSummary.PerformClick()
            s.Pump()
            EditCell(s, p.grdKineticSummary, 0, "Ar", "2.5")
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Pick(s, p.CmbKineticsRxn, p.CmbKineticsRxn.Items(2))
            Assert.True(p.optRevParamAuto.Checked)
            Assert.Equal("", p.txtAr.Text)
            Pick(s, p.CmbKineticsRxn, p.CmbKineticsRxn.Items(1))
            Assert.True(p.pnlCustom.Visible)
            Assert.Equal("k2", CStr(p.grdDefineVariables.Rows(0).Cells("Variable").Value))
            Pick(s, p.CmbKineticsRxn, p.CmbKineticsRxn.Items(0))
            Assert.False(p.pnlCustom.Visible)
            Assert.Equal("2.5", p.TxtK.Text)
            Assert.Equal("kJ/mol", CStr(p.CmbEUOM.SelectedItem))
            Assert.Equal("METHANOL", CStr(p.grdOrderForward.Rows(0).Cells("Component").Value))
            Assert.Equal("1", p.TxtAdsPower.Text)
            Assert.Equal("2.2", p.txtAr.Text)
            Assert.Equal("Forward", CStr(p.cmbRxnDirection.SelectedItem))
            Assert.Equal("ETHANOL", CStr(p.grdOrderReverse.Rows(0).Cells("Component").Value))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ' A copied model keeps its custom reaction's variable values (matched by position in the copy).
    <Fact>
    Public Sub CopiedModelKeepsCustomVariableValues()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Pick(s, p.cmbRxnClass, "Custom")
            For Each v In {"kf", "kb"}
                EditCell(s, p.grdDefineVariables, p.grdDefineVariables.RowCount - 1, "Variable", v)
                Dim row = Enumerable.Range(0, p.grdDefineVariables.RowCount).First(Function(i) CStr(p.grdDefineVariables.Rows(i).Cells("Variable").Value) = v)
                EditCell(s, p.grdDefineVariables, row, "Value", If(v = "kf", "0.35", "0.1"))
            Next
            CopyRM1(s, "RM3")
            Dim copied As Object = s.Host.Simulation.Flowsheet.Reactions.Resolve("RM3").RxnParam("R1").Custom(1)
            Assert.Equal(0.35, CDbl(copied.CustomVars("kf").VarValue.Value), 6)
            Assert.Equal(0.1, CDbl(copied.CustomVars("kb").VarValue.Value), 6)
        End Using
    End Sub

    ' A copied LHHW model keeps its kinetic values, and the copy's page offers the valid phases.
    <Fact>
    Public Sub CopiedLhhwModelKeepsItsValuesAndLists()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Pick(s, p.cmbRxnClass, "LHHW")
            p.TabReactionModel.SelectedTab = p.tpgConfiguration
            s.Pump()
            p.btnKineticSummary.PerformClick()
            s.Pump()
            EditCell(s, p.grdKineticSummary, 0, "Ar", "2.5")
            CopyRM1(s, "RM3")
            Assert.Equal(2.5, CDbl(s.Host.Simulation.Flowsheet.Reactions.Resolve("RM3").RxnParam("R1").Pre_Exp.Value), 6)
            Dim p3 = CType(s.Open("RM3"), ctlReactionModel)
            p3.TabReactionModel.SelectedTab = p3.tpgKinetics
            s.Pump()
            Assert.Equal("LHHW", CStr(p3.cmbRxnClass.SelectedItem))
            Assert.Contains("Vapor", p3.CmbPhase.Items.Cast(Of Object)().Select(Function(x) x.ToString()))
        End Using
    End Sub

End Class
