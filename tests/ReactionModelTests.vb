Imports AspenCustomModelerLibrary
Imports BatchSep

' Issue 13: a reaction model page's kinetics (class, phase, bases, units and the kinetic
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
        s.Answer = Sub(f)
                       Dim d = CType(f, frmEditStoic)
                       d.txtRxnName.Text = "R1"
                       CType(d.grdReactants.DataSource, DataTable).Rows.Add("METHANOL", 1.0)
                       CType(d.grdProducts.DataSource, DataTable).Rows.Add("ETHANOL", 1.0)
                       d.btnOK.PerformClick()
                   End Sub
        p.btnNew.PerformClick()
        s.Pump()
        Return p
    End Function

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

    <Fact>
    Public Sub KineticsClassPhaseUnitsAndParameterFollowTheReaction()
        Using s As New Session(Sub(h, b) SetValue(b, "ReactionModelsSet", {"RM1"}))
            Dim p = PageWithReaction(s)
            Dim r As Object = RM1(s).RxnParam("R1")
            Console.WriteLine("TABS " & String.Join(",", p.TabReactionModel.TabPages.Cast(Of TabPage)().Select(Function(x) x.Name)) & " " & p.TabReactionModel.SelectedIndex)
            AddHandler p.TabReactionModel.Selecting, Sub(o, e) Console.WriteLine("SEL " & e.TabPageIndex & " " & e.Action.ToString() & " " & p.TabReactionModel.SelectedIndex)
            p.TabReactionModel.SelectedTab = p.tpgKinetics
            s.Pump()
            Assert.Equal("R1:  METHANOL --> ETHANOL", CStr(p.CmbKineticsRxn.SelectedItem))
            Console.WriteLine("TABS2 " & String.Join(",", p.TabReactionModel.TabPages.Cast(Of TabPage)().Select(Function(x) x.Name)) & " " & p.TabReactionModel.SelectedIndex & " " & p.tpgConfiguration.Parent.Name & " " & p.TabReactionModel.Controls.Count)
            Pick(s, p.cmbRxnClass, "LHHW")
            Console.WriteLine("TABS3 " & String.Join(",", p.TabReactionModel.TabPages.Cast(Of TabPage)().Select(Function(x) x.Name)) & " " & p.TabReactionModel.SelectedIndex)
            Assert.Equal("LHHW", CStr(r.RxnClass.Value))
            Pick(s, p.CmbPhase, "Vapor")
            Assert.Equal("[Vapor]", RM1(s).ActivePhase.Value.ToString())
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
            Console.WriteLine("DBG0 " & p.TabReactionModel.SelectedIndex & " " & p.TabReactionModel.TabPages.IndexOf(p.tpgConfiguration))
            p.btnKineticSummary.PerformClick()
            s.Pump()
            Console.WriteLine("DBG " & String.Join("|", s.Messages) & " class=" & CStr(r.RxnClass.Value) & " rows=" & p.grdKineticSummary.Rows.Count)
            Dim kp As Object = GetType(ctlReactionModel).GetField("KinProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p)
            Dim tk As DataTable = GetType(ctlReactionModel).GetField("_TableKineticSummary", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p)
            Console.WriteLine("DBG2 " & kp.RxnCfg(1).Class & " tbl=" & tk.Rows(0)("Reaction class") & " same=" & (p.grdKineticSummary.DataSource Is tk))
            Assert.Equal("LHHW", CStr(p.grdKineticSummary.Rows(0).Cells("Reaction class").Value))
            EditCell(s, p.grdKineticSummary, 0, "Ar", "2.5")
            Assert.Equal(2.5, CDbl(r.Pre_Exp.Value), 6)
            EditCell(s, p.grdKineticSummary, 0, "E", "abc")
            Assert.Equal({"Validation error" & vbCrLf & "Value abc is not a number"}, s.Messages)
            Assert.Equal(0.0, CDbl(r.Act_Energy.Value), 6)
        End Using
    End Sub

End Class
