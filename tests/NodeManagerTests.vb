Imports AspenCustomModelerLibrary
Imports BatchSep

' The node managers (Controllers, Internals, Material Addition, Operating Steps, Reaction
' Models, Experiments, Fitting Cases) and their child pages, through the tree and the pages' buttons.
Public Class NodeManagerTests

    ''' <summary>
    ''' Clicks a manager button that opens the name dialog and answers it with each name in turn;
    ''' when the code shows the dialog again after the last name it is cancelled. Returns the rule
    ''' texts the dialog showed.
    ''' </summary>
    Private Shared Function NameDialog(ByVal s As Session, ByVal page As ctlABSForm, ByVal button As Button, ByVal ParamArray names As String()) As List(Of String)
        ' Collects the non-empty rule texts the dialog shows before each answer. With names "1PID"
        ' and "pid1", the first display has no rule text. "1PID" is refused, so the dialog comes
        ' back with the leading-character rule. "pid1" is refused next with the uniqueness rule.
        ' The third display finds no names left and cancels, which gives the two texts asserted in
        ' the first test.
        Dim shown As New List(Of String)
        ' i indexes the next name to type and only grows after a name has been typed and OK
        ' clicked.
        Dim i As Integer = 0
        ' Declared as Nothing first so the lambda below can refer to itself when it re-arms
        ' s.Answer.
        Dim answer As Action(Of Form) = Nothing
        answer = Sub(f)
                     Dim d = CType(f, dlgNodeName)
                     If d.rtbNodeName.Text <> "" Then shown.Add(d.rtbNodeName.Text)
                     If i < names.Length Then
                         d.txtName.Text = names(i)
                         i += 1
                         ' Re-arms the same closure before OK, because the code may show the
                         ' dialog again from inside that click, and that display must get the next
                         ' name.
                         s.Answer = answer
                         ' OK is what lets the code judge the typed name; a refusal shows the
                         ' dialog again, an accepted name does not.
                         d.btnOK.PerformClick()
                     Else
                         ' Cancel is reached only after every name was typed and the dialog still
                         ' came back, so a single accepted name never gets here.
                         d.btnCancel.PerformClick()
                     End If
                 End Sub
        ' Armed before the click because the dialog opens from inside the button's handler.
        s.Answer = answer
        Click(s, page, button)
        ' Cleared so a later dialog in the same test is not answered by this closure with its
        ' exhausted name list.
        s.Answer = Nothing
        Return shown
    End Function

    ''' <summary>Shows the page that holds the button (as a user goes back to it in the tree), then clicks it.</summary>
    Private Shared Sub Click(ByVal s As Session, ByVal page As ctlABSForm, ByVal button As Button)
        ' The page must be the one selected in the tree before its button is clicked, just as a
        ' user would return to it.
        Show(s, page)
        button.PerformClick()
        ' Pumped after the click so whatever the handler started has run before the caller
        ' asserts.
        s.Pump()
    End Sub

    ''' <summary>
    ''' Runs an answer to a dialog while a second timer records and closes the message boxes the
    ''' code opens from inside it (the session's own watcher is busy running the answer).
    ''' </summary>
    Private Shared Function Nested(ByVal s As Session, ByVal act As Action(Of Form)) As Action(Of Form)
        ' The wrapper is what goes into s.Answer: it starts its own timer and then runs the real
        ' answer.
        Return Sub(f)
                   ' A Windows Forms timer ticks from the message loop, so it keeps firing while a
                   ' modal message box opened inside act runs its own loop; 20 ms keeps such boxes
                   ' short-lived.
                   Using t As New Timer With {.Interval = 20}
                       AddHandler t.Tick, Sub()
                                              ' The open forms are copied with ToList first,
                                              ' because closing a box inside the loop changes
                                              ' Application.OpenForms.
                                              For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                  ' A form counts as a message box only if its type
                                                  ' has a private instance field msgbox_text. Every
                                                  ' other open form, the dialog being answered
                                                  ' included, gets Nothing and is left alone.
                                                  Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                  If text IsNot Nothing AndAlso box.Visible Then
                                                      ' The text is recorded in s.Messages before Close,
                                                      ' so tests can assert on boxes that the wrapper
                                                      ' closed itself.
                                                      s.Messages.Add(CStr(text.GetValue(box)))
                                                      box.Close()
                                                  End If
                                              Next
                                          End Sub
                       t.Start()
                       ' Runs the caller's answer on the dialog; the timer stays alive for the
                       ' whole of it because the Using block ends only afterwards.
                       act(f)
                       ' Closes the dialog only if the answer left it open, so a test answer that
                       ' skips OK or Cancel does not hang the modal call.
                       If f.Visible Then f.Close()
                   End Using
               End Sub
    End Function

    ''' <summary>Answers a file dialog with a path and clicks its Open/Save button.</summary>
    Private Shared Sub FileDialog(ByVal s As Session, ByVal path As String)
        ' Only arms the answer; the caller must click the button that opens the file dialog
        ' afterwards.
        s.Answer = Sub(f)
                       ' The file-name box is the first editable combo box whose type is exactly
                       ' ComboBox; the type check leaves out derived combo boxes that also report
                       ' DropDown style.
                       Dim boxes = Controls(f).OfType(Of ComboBox)().Where(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox))
                       boxes.First().Text = path
                       ' The "&" mnemonic marker is stripped before comparing. One helper thus
                       ' serves both an export (Save) and an import (Open); First throws if
                       ' neither button exists.
                       Controls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save").PerformClick()
                   End Sub
    End Sub

    ''' <summary>
    ''' Yields every descendant depth-first, each control before its children, so nested controls of
    ''' a dialog are searched as well.
    ''' </summary>
    Private Shared Iterator Function Controls(ByVal c As Control) As IEnumerable(Of Control)
        For Each k As Control In c.Controls
            Yield k
            For Each g As Control In Controls(k)
                Yield g
            Next
        Next
    End Function

    ''' <summary>
    ''' Held in an Object so Resolve and Value are bound late at run time against the block's path
    ''' syntax, such as OpStep("S1").Change(1).Loc.
    ''' </summary>
    Private Shared Function Value(ByVal s As Session, ByVal path As String) As Object
        Dim b As Object = s.Block
        Return b.Resolve(path).Value
    End Function

    ''' <summary>
    ''' Returns the value's ToString. For sets, the assertions compare it with bracketed lists in
    ''' set order, such as "[PID1, PID2]".
    ''' </summary>
    Private Shared Function SetAsText(ByVal s As Session, ByVal path As String) As String
        Return Value(s, path).ToString()
    End Function

    ''' <summary>
    ''' Takes the block directly, so it also works inside the Session constructor's seeding lambda,
    ''' before s.Block is used.
    ''' </summary>
    Private Shared Sub SetValue(ByVal b As Object, ByVal path As String, ByVal v As Object)
        b.Resolve(path).Value = v
    End Sub

    Private Shared Sub Show(ByVal s As Session, ByVal page As ctlABSForm)
        ' Assigns the tree's selection only when it differs, so a page that is already shown is
        ' not selected a second time.
        If s.Control.tvwNodeTree.SelectedNode IsNot page.TreeNode Then s.Control.tvwNodeTree.SelectedNode = page.TreeNode
        s.Pump()
    End Sub

    ''' <summary>
    ''' Shows the manager first, so the row is chosen on the grid that is actually displayed.
    ''' </summary>
    Private Shared Sub SelectRow(ByVal s As Session, ByVal m As ctlNodeManager, ByVal row As Integer)
        Show(s, m)
        ' Moves the current row and also selects it, so buttons that act on either the current or
        ' the selected row see the same row; rows count from 0 in display order.
        m.grdNodes.CurrentRowIndex = row
        m.grdNodes.Select(row)
    End Sub

    ''' <summary>An op step S1 whose change 1 points at a controller and change 2 at a charge stream.</summary>
    Private Shared Sub OpStepWithReferences(ByVal b As Object, ByVal controller As String, ByVal charge As String)
        ' The set is written first so that the OpStep("S1") paths below exist to resolve.
        SetValue(b, "OpSteps", {"S1"})
        SetValue(b, "OpStep(""S1"").Index", 1)
        ' Vars lists which change numbers the step uses; here changes 1 and 2, matching the two
        ' changes filled in below.
        SetValue(b, "OpStep(""S1"").Vars", {"1", "2"})
        ' Each change's Loc is written before the name it points at, which says what kind of
        ' object that name refers to.
        SetValue(b, "OpStep(""S1"").Change(1).Loc", "Controller")
        SetValue(b, "OpStep(""S1"").Change(1).Controller", controller)
        SetValue(b, "OpStep(""S1"").Change(2).Loc", "Charge stream")
        SetValue(b, "OpStep(""S1"").Change(2).Charge", charge)
    End Sub

    ''' <summary>
    ''' Controllers manager: New, Rename and Delete keep the UserControllers set and the tree in
    ''' step, and refused names leave the set alone.
    ''' </summary>
    <Fact>
    Public Sub ManagerAddRenameDeleteFollowTheSetAndRefuseBadNames()
        Using s As New Session()
            Dim m = CType(s.Open("Controllers"), ctlNodeManager)
            NameDialog(s, m, m.btnNew, "PID1")
            NameDialog(s, m, m.btnNew, "PID2")
            ' New appends, so the set keeps the order of creation.
            Assert.Equal("[PID1, PID2]", SetAsText(s, "UserControllers"))
            Assert.NotNull(s.Node("PID2"))
            ' "1PID" is refused for its leading digit, and "pid1" is refused as a duplicate of
            ' PID1. Uniqueness therefore ignores case, and neither name reaches the set.
            Dim shown = NameDialog(s, m, m.btnNew, "1PID", "pid1")
            Assert.Equal({"Names should start with an alphabetic character", "Name pid1 is not unique in this table"}, shown)
            Assert.Equal("[PID1, PID2]", SetAsText(s, "UserControllers"))
            ' Row 1 is PID2, the second entry in creation order.
            SelectRow(s, m, 1)
            ' Rename replaces the name in place, so PID3 takes PID2's position in the set.
            NameDialog(s, m, m.btnRename, "PID3")
            Assert.Equal("[PID1, PID3]", SetAsText(s, "UserControllers"))
            Assert.Null(s.Node("PID2"))
            Assert.NotNull(s.Node("PID3"))
            SelectRow(s, m, 0)
            ' Row 0 is PID1 here; Delete needs no name dialog.
            Click(s, m, m.btnDelete)
            Assert.Equal("[PID3]", SetAsText(s, "UserControllers"))
            Assert.Null(s.Node("PID1"))
            ' PID3 is now the only row, and Edit selects its node in the tree.
            Click(s, m, m.btnEdit)
            Assert.Same(s.Node("PID3"), s.Control.tvwNodeTree.SelectedNode)
        End Using
    End Sub

    ''' <summary>
    ''' Changes made by the host on the block, not through the manager, still add and remove tree
    ''' nodes, and a removed controller stops being used by an op step.
    ''' </summary>
    <Fact>
    Public Sub HostSideSetChangesArePickedUpAndControllerDeleteReachesOpSteps()
        ' The lambda seeds the block before the session's UI is shown; h is not used here.
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "UserControllers", {"PID1", "PID2"})
                                   OpStepWithReferences(b, "PID1", "")
                               End Sub)
            ' An empty message list shows that loading the seeded data opened no message box.
            Assert.Equal("", String.Join(vbLf, s.Messages))
            s.Open("Controllers")
            Dim b As Object = s.Block
            ' TC5 is added on the block directly, with the manager page open.
            SetValue(b, "UserControllers", {"PID1", "PID2", "TC5"})
            s.Pump()
            Assert.NotNull(s.Node("TC5"))
            ' PID1 is dropped on the host side while change 1 of S1 still points at it.
            SetValue(b, "UserControllers", {"PID2", "TC5"})
            s.Pump()
            Assert.Null(s.Node("PID1"))
            ' The step's page reacts first (its handler is registered before the Controllers
            ' manager's) and clears the change's location, so the change no longer uses PID1.
            Assert.Equal("", CStr(Value(s, "OpStep(""S1"").Change(1).Loc")))
        End Using
    End Sub

    ''' <summary>
    ''' Controller page edits are written to Cont and ContParam, and renaming the controller carries
    ''' its data and the op step reference over to the new name.
    ''' </summary>
    <Fact>
    Public Sub ControllerTuningAndConnectionsReachTheBlockAndRenameReachesOpSteps()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "UserControllers", {"PID1"})
                                   SetValue(b, "Cont(""PID1"").PVMax", 10.0)
                                   SetValue(b, "Cont(""PID1"").SP", 3.0)
                                   OpStepWithReferences(b, "PID1", "")
                               End Sub)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            Dim m = CType(s.Open("Controllers"), ctlNodeManager)
            Dim c = CType(s.Open("PID1"), ctlController)
            ' The tuning text boxes sit on the Parameters tab, which is selected before typing.
            c.tabController.SelectedTab = c.tpgParameters
            s.Pump()
            s.Type(c.txtGain, "2.5")
            s.Type(c.txtITime, "12")
            Assert.Equal(2.5, CDbl(Value(s, "Cont(""PID1"").Gain")))
            Assert.Equal(12.0, CDbl(Value(s, "Cont(""PID1"").IntegralTime")))
            ' Text that is not a number is not written, so Gain keeps the 2.5 typed above.
            s.Type(c.txtGain, "abc")
            Assert.Equal(2.5, CDbl(Value(s, "Cont(""PID1"").Gain")))
            c.rbReverse.PerformClick()
            s.Pump()
            Assert.Equal("Reverse", CStr(Value(s, "Cont(""PID1"").Action")))
            c.tabController.SelectedTab = c.tpgConnections
            s.Pump()
            ' Connections are kept under ContParam rather than Cont, as the assertion's path
            ' shows.
            c.cmbOPLoc.SelectedItem = "Condenser"
            s.Pump()
            Assert.Equal("Condenser", CStr(Value(s, "ContParam(""PID1"").OPLoc")))
            s.Open("Controllers")
            ' Row 0 is PID1, the only controller.
            SelectRow(s, m, 0)
            NameDialog(s, m, m.btnRename, "TC1")
            ' After the rename, the op step's reference, the connection setting and the seeded set
            ' point all follow the new name TC1.
            Assert.Equal("TC1", CStr(Value(s, "OpStep(""S1"").Change(1).Controller")))
            Assert.Equal("Condenser", CStr(Value(s, "ContParam(""TC1"").OPLoc")))
            Assert.Equal(3.0, CDbl(Value(s, "Cont(""TC1"").SP")), 6)
        End Using
    End Sub

    ''' <summary>
    ''' Internals sections use positive integers as names, and New, Rename and Delete follow the
    ''' InternalsSec set.
    ''' </summary>
    <Fact>
    Public Sub InternalsSectionsAddedRenamedDeletedWithIntegerNames()
        Using s As New Session()
            Dim m = CType(s.Open("Internals"), ctlNodeManager)
            ' The manager must be enabled for its buttons to be usable in this default session.
            Assert.True(m.Enabled)
            NameDialog(s, m, m.btnNew, "1")
            NameDialog(s, m, m.btnNew, "2")
            Assert.Equal("[1, 2]", SetAsText(s, "InternalsSec"))
            ' "A" is refused as not an integer, and "1" is refused as a duplicate; neither is
            ' added.
            Dim shown = NameDialog(s, m, m.btnNew, "A", "1")
            Assert.Equal({"Name must be an integer greater or equal than 1", "Name 1 is not unique in this table"}, shown)
            SelectRow(s, m, 1)
            ' Row 1 is section 2; the rename gives [1, 3].
            NameDialog(s, m, m.btnRename, "3")
            Assert.Equal("[1, 3]", SetAsText(s, "InternalsSec"))
            SelectRow(s, m, 0)
            Click(s, m, m.btnDelete)
            Assert.Equal("[3]", SetAsText(s, "InternalsSec"))
        End Using
    End Sub

    ''' <summary>
    ''' Material Addition: typed charge stream data reaches the block, and a rename reaches op
    ''' steps, experiment doses and the stream's composition.
    ''' </summary>
    <Fact>
    Public Sub ChargeStreamPageAndRenameReachOpStepsAndExperimentDoses()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "ChargeStreams", {"FEED"})
                                   SetValue(b, "Charge(""FEED"").ZR(""WATER"")", 0.4)
                                   OpStepWithReferences(b, "", "FEED")
                                   SetValue(b, "ExperimentsSet", {"E1"})
                                   SetValue(b, "Experiments(""E1"").NDoses", 1)
                                   SetValue(b, "Experiments(""E1"").DosesBS(1).Material", "FEED")
                               End Sub)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            Dim m = CType(s.Open("Material Addition"), ctlNodeManager)
            Dim p = CType(s.Open("FEED"), ctlMaterialAddition)
            s.Type(p.txtTemperature, "55")
            Assert.Equal(55.0, CDbl(Value(s, "Charge(""FEED"").T")), 6)
            ' A non-numeric temperature is not written, and T stays at 55.
            s.Type(p.txtTemperature, "hot")
            Assert.Equal(55.0, CDbl(Value(s, "Charge(""FEED"").T")), 6)
            s.Open("Material Addition")
            ' The page was left for the charge page above, so the manager is opened again before
            ' its button is used.
            NameDialog(s, m, m.btnNew, "DOSE1")
            Assert.Equal("[FEED, DOSE1]", SetAsText(s, "ChargeStreams"))
            SelectRow(s, m, 0)
            NameDialog(s, m, m.btnRename, "FEED2")
            ' The renamed stream may come back in either position. The Replace turns "[FEED2,
            ' DOSE1]" into "[DOSE1, FEED2]", so both orders pass.
            Assert.Equal("[DOSE1, FEED2]", SetAsText(s, "ChargeStreams").Replace("FEED2, DOSE1", "DOSE1, FEED2"))
            Assert.Equal("FEED2", CStr(Value(s, "OpStep(""S1"").Change(2).Charge")))
            Assert.Equal("FEED2", CStr(Value(s, "Experiments(""E1"").DosesBS(1).Material")))
            ' The composition seeded under FEED is found under FEED2, so renaming moves values as
            ' well as the name.
            Assert.Equal(0.4, CDbl(Value(s, "Charge(""FEED2"").ZR(""WATER"")")), 6)
        End Using
    End Sub

    ''' <summary>
    ''' Operating Steps manager: New, Copy, moving a step up, the Active column and the Multiple
    ''' Batches tab settings all reach the block.
    ''' </summary>
    <Fact>
    Public Sub OperatingStepsCopyMoveActiveAndMultipleBatches()
        Using s As New Session()
            Dim m = CType(s.Open("Operating Steps"), ctlOpStepManager)
            NameDialog(s, m, m.btnNew, "Heat")
            NameDialog(s, m, m.btnNew, "Boil")
            Assert.Equal("[Heat, Boil]", SetAsText(s, "OpSteps"))
            ' UpdateOpSteps is set to true once steps have been added through the manager.
            Assert.True(CBool(Value(s, "UpdateOpSteps")))
            SelectRow(s, m, 0)
            ' Copying Heat appends a step named Heat_1, with no name dialog involved.
            Click(s, m, m.btnCopy)
            Assert.Equal("[Heat, Boil, Heat_1]", SetAsText(s, "OpSteps"))
            Dim before = CInt(Value(s, "OpStep(""Boil"").Index"))
            SelectRow(s, m, 1)
            ' Moving Boil (row 1) up lowers its Index by one and makes it the first child of the
            ' Operating Steps tree node.
            Click(s, m, m.btnUp)
            Assert.Equal(before - 1, CInt(Value(s, "OpStep(""Boil"").Index")))
            Assert.Equal("Boil", s.Node("Operating Steps").Nodes(0).Text)
            ' Active is edited in the manager's table directly, as a grid check box edit would do.
            m.NodeTable.Rows.Find("Heat")("Active") = False
            s.Pump()
            Assert.False(CBool(Value(s, "OpStep(""Heat"").Active")))
            m.tabNodeManager.SelectedTab = m.tpgMultipleBatches
            s.Pump()
            ' The end condition combo box is on the Multiple Batches tab, which is selected first.
            m.cmbEndCondition.SelectedItem = "Mass holdup changes"
            s.Pump()
            Assert.Equal("Mass holdup changes", CStr(Value(s, "EndCondition")))
            s.Type(m.txtRelTolerance, "0.01")
            Assert.Equal(0.01, CDbl(Value(s, "RelTol")), 9)
        End Using
    End Sub

    ''' <summary>
    ''' Op step page: the end condition's duration and the changed-parameters grid reach the block,
    ''' and the change data survives both a copy and a rename.
    ''' </summary>
    <Fact>
    Public Sub OperatingStepEndConditionAndChangedParameters()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "UserControllers", {"PID1"})
                                   ' A PV type in a temperature difference is what makes the set
                                   ' point of change 1 be stored as NewTDiff.
                                   SetValue(b, "ContParam(""PID1"").PVType", "Jacket heating T diff")
                                   SetValue(b, "OpSteps", {"S1"})
                                   SetValue(b, "OpStep(""S1"").Index", 1)
                                   ' Vars {"1", "3"} means the step uses changes 1 and 3, with
                                   ' change 2 unused.
                                   SetValue(b, "OpStep(""S1"").Vars", {"1", "3"})
                                   SetValue(b, "OpStep(""S1"").Change(1).Loc", "Controller")
                                   SetValue(b, "OpStep(""S1"").Change(1).Controller", "PID1")
                                   SetValue(b, "OpStep(""S1"").Change(1).Change", "Set point")
                                   SetValue(b, "OpStep(""S1"").Change(3).Loc", "Stage")
                                   SetValue(b, "OpStep(""S1"").Change(3).Stage", 4)
                               End Sub)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            s.Open("Operating Steps")
            Dim p = CType(s.Open("S1"), ctlOperatingSteps)
            p.tabOpSteps.SelectedTab = p.tpgEndCondition
            s.Pump()
            s.Type(p.txtDuration, "2")
            Assert.Equal(2.0, CDbl(Value(s, "OpStep(""S1"").Duration")), 6)
            ' "-" alone is not a number, so Duration keeps 2.
            s.Type(p.txtDuration, "-")
            Assert.Equal(2.0, CDbl(Value(s, "OpStep(""S1"").Duration")), 6)
            p.tabOpSteps.SelectedTab = p.tpgChangedParameters
            s.Pump()
            Dim view = CType(p.grdParms.DataSource, DataView)
            ' A controller set point in a T difference is written as one.
            view.Table.Rows.Find(1)("Value") = "4"
            ' The grid's table is keyed by change index; Find(1) is change 1, the PID1 set point.
            s.Pump()
            Assert.Equal(4.0, CDbl(Value(s, "OpStep(""S1"").Change(1).NewTDiff")), 6)
            Dim rows = view.Count
            ' AddNew followed by EndEdit commits a blank row, and the view then has one more row.
            view.AddNew().EndEdit()
            s.Pump()
            Assert.Equal(rows + 1, view.Count)
            ' A copy and a rename keep each change by its own index, with its stage and set point.
            Dim m = CType(s.Open("Operating Steps"), ctlOpStepManager)
            ' Row 0 is S1; the copy is named S1_1, and row 0 is still S1 when it is renamed to S2.
            SelectRow(s, m, 0)
            Click(s, m, m.btnCopy)
            SelectRow(s, m, 0)
            NameDialog(s, m, m.btnRename, "S2")
            ' Both the copy and the renamed source must keep change 3's stage 4 and change 1's set
            ' point of 4.
            For Each name In {"S1_1", "S2"}
                Assert.Equal(4, CInt(Value(s, "OpStep(""" & name & """).Change(3).Stage")))
                Assert.Equal(4.0, CDbl(Value(s, "OpStep(""" & name & """).Change(1).NewTDiff")), 6)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Reaction Models: name rules, the stoichiometry dialog (copy with headers, paste, duplicate
    ''' reaction names), Copy, Export and Import.
    ''' </summary>
    <Fact>
    Public Sub ReactionModelNewReactionCopyExportAndImport()
        Using s As New Session()
            Dim m = CType(s.Open("Reaction Models"), ctlARMNodeManager)
            ' Export is offered in the Reaction Models manager but not in Experiments, as the
            ' later test checks.
            Assert.True(m.btnExport.Visible)
            NameDialog(s, m, m.btnNew, "RM1")
            ' "AM_RM" is refused for its prefix; the dialog then comes back and is cancelled, so
            ' that rule is the only text returned and RM1 stays the only model.
            Assert.Equal({"Names cannot start with the characters AM_"}, NameDialog(s, m, m.btnNew, "AM_RM"))
            Assert.Equal("[RM1]", SetAsText(s, "ReactionModelsSet"))
            Dim p = CType(s.Open("RM1"), ctlReactionModel)
            Dim stoich As String = Nothing
            Dim pasteKept As Boolean
            Dim reactants As New List(Of String)
            ' Nested is used because the stoichiometry dialog can open message boxes while the
            ' session's watcher is busy running this answer.
            s.Answer = Nested(s, Sub(f)
                           Dim d = CType(f, frmEditStoic)
                           d.txtRxnName.Text = "R1"
                           Dim reac = CType(d.grdReactants.DataSource, DataTable)
                           reac.Rows.Add("METHANOL", 1.0)
                           Dim prod = CType(d.grdProducts.DataSource, DataTable)
                           prod.Rows.Add("ETHANOL", 1.0)
                           ' A copy with headers (the column chooser selects the grid) leaves paste allowed,
                           ' and a paste on the add-row adds a row.
                           GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.grdReactants, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
                           ' The copy runs after the simulated click that the comment above gives
                           ' as the way the column chooser selects the grid.
                           d.CopyWithHeadersReactantsTSMI.PerformClick()
                           ' Only the Paste bit of the grid's multi-cell operations flag is
                           ' tested, so other flags may change without affecting this check.
                           pasteKept = (d.grdReactants.DisplayLayout.Override.AllowMultiCellOperations And Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.Paste) <> 0
                           Clipboard.SetText("WATER" & vbTab & "1")
                           ' OnClick is protected, so it is invoked through reflection to get the
                           ' grid's own click handling.
                           GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.grdReactants, {EventArgs.Empty})
                           Dim grid As DataGridView = d.grdReactants
                           grid.ClearSelection()
                           ' The last row is the grid's add-row, and the paste on it must add
                           ' WATER as a new reactant.
                           grid.Rows(grid.Rows.Count - 1).Selected = True
                           d.PasteReactantsTSMI.PerformClick()
                           reactants.AddRange(reac.Rows.Cast(Of DataRow)().Select(Function(r) r("Component").ToString()))
                           ' The stoichiometry text is kept so that reopening the reaction later
                           ' can be compared against it.
                           stoich = d.txtStoichiometry.Text
                           d.btnOK.PerformClick()
                       End Sub)
            ' New on the model page opens the stoichiometry dialog that the armed answer fills in.
            Click(s, p, p.btnNew)
            Assert.True(pasteKept)
            Assert.Contains("WATER", reactants)
            Assert.Empty(s.Messages)
            Assert.False(String.IsNullOrEmpty(stoich))
            ' A second reaction refused the first's name goes back to no name until a free one is typed.
            Dim refused As String = Nothing
            ' Enter after typing R1 makes the dialog check the name; since R1 exists, the box is
            ' emptied, and that empty text is captured next.
            s.Answer = Nested(s, Sub(f)
                           Dim d = CType(f, frmEditStoic)
                           d.txtRxnName.Text = "R1"
                           GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.txtRxnName, {New KeyEventArgs(Keys.Enter)})
                           refused = d.txtRxnName.Text
                           d.txtRxnName.Text = "R2"
                           CType(d.grdReactants.DataSource, DataTable).Rows.Add("ETHANOL", 1.0)
                           CType(d.grdProducts.DataSource, DataTable).Rows.Add("METHANOL", 1.0)
                           d.btnOK.PerformClick()
                       End Sub)
            Click(s, p, p.btnNew)
            ' The refusal's message box was closed by Nested's timer, and its text was recorded.
            Assert.Contains("Reaction name: R1 already exists.", s.Messages)
            Assert.Equal("", refused)
            ' The selection is cleared first so that Edit acts on exactly row 0, the reaction R1.
            p.grdKinCfg.Selected.Rows.Clear()
            p.grdKinCfg.Rows(0).Selected = True
            Dim again As String = Nothing
            s.Answer = Nested(s, Sub(f)
                                     again = CType(f, frmEditStoic).txtStoichiometry.Text
                                     CType(f, frmEditStoic).btnOK.PerformClick()
                                 End Sub)
            ' Edit reopens R1, and its stoichiometry must read as it did when the reaction was
            ' created.
            Click(s, p, p.btnEditStoic)
            Assert.Equal(stoich, again)
            s.Open("Reaction Models")
            SelectRow(s, m, 0)
            ' Copy asks for the new model's name through the name dialog.
            NameDialog(s, m, m.btnCopy, "RM2")
            Assert.Equal("[RM1, RM2]", SetAsText(s, "ReactionModelsSet"))
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "RM1-export.xml")
            ' The file is deleted first so the Exists check below proves the export wrote it;
            ' File.Delete does nothing when the file is missing.
            IO.File.Delete(file)
            ' The file dialog answer is armed before the click, because Export opens the dialog
            ' from inside its handler.
            FileDialog(s, file)
            SelectRow(s, m, 0)
            Click(s, m, m.btnExport)
            Assert.True(IO.File.Exists(file))
            ' The import reads back the file just exported.
            FileDialog(s, file)
            Click(s, m, m.btnImport)
            ' The host records calls, and the import must have asked it to update reaction models.
            Assert.Contains(s.Host.Calls, Function(c) c.ToString().Contains("UpdateReactionModels"))
        End Using
    End Sub

    ''' <summary>
    ''' Experiments Copy refuses a name that differs from the source only in case, then accepts a
    ''' free name and ends the copy state.
    ''' </summary>
    <Fact>
    Public Sub CopyRefusesTheSourceNameInAnotherCase()
        ' The Experiments manager is used with the run mode seeded as Fitting.
        Using s As New Session(Sub(h, b) SetValue(b, "ABSRunMode", "Fitting"))
            Dim m = CType(s.Open("Experiments"), ctlARMNodeManager)
            NameDialog(s, m, m.btnNew, "Exp1")
            SelectRow(s, m, 0)
            ' "exp1" matches Exp1 when case is ignored and is refused; "Exp2" is accepted, so no
            ' cancel is needed.
            Dim shown = NameDialog(s, m, m.btnCopy, "exp1", "Exp2")
            Assert.Equal({"Name exp1 is not unique in this table"}, shown)
            Assert.Equal("[Exp1, Exp2]", SetAsText(s, "ExperimentsSet"))
            Assert.Equal(2, m.NodeTable.Rows.Count)
            ' DoingCopy is false again once the copy has finished after a refused name.
            Assert.False(m.DoingCopy)
            Assert.NotNull(s.Node("Exp2"))
        End Using
    End Sub

    ''' <summary>
    ''' Experiment page: description, reactor temperature, inserting a measurement row and exporting
    ''' measurements.
    ''' </summary>
    <Fact>
    Public Sub ExperimentDescriptionReactorAndMeasurementButtons()
        Using s As New Session(Sub(h, b) SetValue(b, "ABSRunMode", "Fitting"))
            Assert.Equal("", String.Join(vbLf, s.Messages))
            Dim m = CType(s.Open("Experiments"), ctlARMNodeManager)
            Assert.False(m.btnExport.Visible)
            NameDialog(s, m, m.btnNew, "E1")
            ' A space is refused by the character rule, so "E 2" is not added.
            Assert.Equal({"Names can contain alphabetic, numeric or _ characters only"}, NameDialog(s, m, m.btnNew, "E 2"))
            Assert.Equal("[E1]", SetAsText(s, "ExperimentsSet"))
            Dim p = CType(s.Open("E1"), ctlExperiment)
            s.Type(p.txtExpDescription, "Run at 60 C")
            Assert.Equal("Run at 60 C", CStr(Value(s, "Experiments(""E1"").ExperimentDesc")))
            p.TabExperiment.SelectedTab = p.tpgReactorConditions
            s.Pump()
            s.Type(p.txtReactorT, "60")
            Assert.Equal(60.0, CDbl(Value(s, "Experiments(""E1"").Reactor.T")), 6)
            p.TabExperiment.SelectedTab = p.tpgMeasurements
            s.Pump()
            Dim rows = p.grdMeasurements.Rows.Count
            ' Insert One Row adds exactly one row to the measurements grid.
            Click(s, p, p.btnInsertOneRow)
            Assert.Equal(rows + 1, p.grdMeasurements.Rows.Count)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "E1-export.xlsx")
            ' Deleted first so the Exists check shows that this export made the file.
            IO.File.Delete(file)
            FileDialog(s, file)
            Click(s, p, p.btnMeasExport)
            Assert.True(IO.File.Exists(file))
        End Using
    End Sub

    ''' <summary>
    ''' Fitting case page: reaction model, fitting option, Fit, and Interrupt while the host runs
    ''' the estimation.
    ''' </summary>
    <Fact>
    Public Sub FittingCaseModelOptionFitAndInterrupt()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "ABSRunMode", "Fitting")
                                   SetValue(b, "ReactionModelsSet", {"RM1"})
                                   SetValue(b, "ExperimentsSet", {"E1"})
                               End Sub)
            Assert.Equal("", String.Join(vbLf, s.Messages))
            Dim m = CType(s.Open("Fitting Cases"), ctlARMNodeManager)
            NameDialog(s, m, m.btnNew, "FC1")
            NameDialog(s, m, m.btnNew, "FC2")
            Assert.Equal("[FC1, FC2]", SetAsText(s, "FittingCasesSet"))
            Dim p = CType(s.Open("FC1"), ctlFittingCase)
            p.cmbReactionModel.SelectedItem = "RM1"
            s.Pump()
            Assert.Equal("RM1", CStr(Value(s, "FittingCases(""FC1"").ReactionModel")))
            p.rbRateConstants.Checked = True
            s.Pump()
            Assert.Equal("Rate constants", CStr(Value(s, "FittingCases(""FC1"").FittingOption")))
            ' Fit is offered only for a case ready to fit: an estimated custom parameter, an active
            ' experiment and a complete reaction model.
            p.rbCustom.Checked = True
            ' Custom is selected before the block is filled with the custom parameter data below.
            s.Pump()
            ' These block writes give FC1 an estimated custom parameter k1 and an active
            ' experiment E1, marked as modified since the last fit.
            SetValue(s.Block, "FittingCases(""FC1"").CustomSet", {"k1"})
            SetValue(s.Block, "FittingCases(""FC1"").SelectedVarsSet", {"k1"})
            SetValue(s.Block, "FittingCases(""FC1"").EstimatedVarsSet", {"k1"})
            SetValue(s.Block, "FittingCases(""FC1"").ExperimentsSet", {"E1"})
            SetValue(s.Block, "FittingCases(""FC1"").ActiveExperimentsSet", {"E1"})
            SetValue(s.Block, "FittingCases(""FC1"").ModifiedSinceLastFit", True)
            SetValue(s.Block, "FittingCases(""FC1"").ExperimentActive(""E1"")", True)
            SetValue(s.Block, "FittingCases(""FC1"").AvailableVars(""k1"").SpecV", "Estimate")
            ' The model's own validity flag is set in the simulation; the test after this one
            ' shows that this flag alone updates no page.
            s.Host.Simulation.Flowsheet.Reactions.Resolve("RM1").ReactionsValid.Value = True
            ' Going to FC2 and back to FC1 shows FC1's page again after the block writes above.
            s.Open("FC2")
            s.Open("FC1")
            ' Fit records FC1 as the current fitting case and asks the host to run the fit.
            Click(s, p, p.btnFit)
            Assert.Equal("FC1", CStr(Value(s, "CurrentFittingCase")))
            Assert.Contains(s.Host.Calls, Function(c) c.ToString().Contains("RunABSFit"))
            ' The host runs the estimation; while it runs the page offers Interrupt.
            s.Host.Simulation.Run()
            s.Pump()
            ' Interrupt writes Interrupt to the block, and the host's simulation is then no longer
            ' running.
            Click(s, p, p.btnInterrupt)
            Assert.True(CBool(Value(s, "Interrupt")))
            Assert.False(s.Host.Simulation.Running)
        End Using
    End Sub

    ''' <summary>
    ''' A fitting case clears its incomplete-model error only when the block's ReactionModelsValid
    ''' entry for its model is written.
    ''' </summary>
    <Fact>
    Public Sub FittingCaseRevalidatesWhenItsReactionModelsValidityIsWritten()
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "ABSRunMode", "Fitting")
                                   SetValue(b, "ReactionModelsSet", {"RM1"})
                                   SetValue(b, "FittingCasesSet", {"FC1"})
                                   SetValue(b, "FittingCases(""FC1"").ReactionModel", "RM1")
                               End Sub)
            Dim p = CType(s.Open("FC1"), ctlFittingCase)
            ' With the model not valid, the case page marks the reaction model box with this
            ' error.
            Assert.Equal("Reaction model RM1 is incomplete", p.ErrProvider.GetError(p.cmbReactionModel))
            ' The model's own flag alone reaches no page; the block's validity of the model, which
            ' the reaction model page writes when its validity changes, makes the case check again.
            s.Host.Simulation.Flowsheet.Reactions.Resolve("RM1").ReactionsValid.Value = True
            s.Pump()
            ' After the simulation flag alone, the error is unchanged.
            Assert.Equal("Reaction model RM1 is incomplete", p.ErrProvider.GetError(p.cmbReactionModel))
            ' Writing the block's validity for RM1 clears the error after the pump.
            SetValue(s.Block, "ReactionModelsValid(""RM1"")", True)
            s.Pump()
            Assert.Equal("", p.ErrProvider.GetError(p.cmbReactionModel))
        End Using
    End Sub

    ' Copy in the Experiments and Fitting Cases managers: the copy holds the source's values and its
    ' page shows them.
    <Fact>
    Public Sub CopiedExperimentAndFittingCaseHoldTheSourcesValues()
        ' Seeds an experiment with a description and a measurement value, plus a fitting case that
        ' uses it and model Rm.
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "ABSRunMode", "Fitting")
                                   SetValue(b, "ReactionModelsSet", {"Rm"})
                                   SetValue(b, "ExperimentsSet", {"Exp"})
                                   SetValue(b, "Experiments(""Exp"").ExperimentDesc", "first lab run")
                                   SetValue(b, "Experiments(""Exp"").MeasurementSet", {"t"})
                                   ' The integer 20 written here is read back as 20.0 from the
                                   ' copy.
                                   SetValue(b, "Experiments(""Exp"").Measurements(""t"").TemperatureValues(1)", 20)
                                   SetValue(b, "FittingCasesSet", {"Fit"})
                                   SetValue(b, "FittingCases(""Fit"").ReactionModel", "Rm")
                                   SetValue(b, "FittingCases(""Fit"").ExperimentsSet", {"Exp"})
                               End Sub)
            Dim m = CType(s.Open("Experiments"), ctlARMNodeManager)
            SelectRow(s, m, 0)
            ' Row 0 is Exp, the only experiment; the copy is named Expc.
            NameDialog(s, m, m.btnCopy, "Expc")
            Assert.Equal("[t]", SetAsText(s, "Experiments(""Expc"").MeasurementSet"))
            Assert.Equal(20.0, CDbl(Value(s, "Experiments(""Expc"").Measurements(""t"").TemperatureValues(1)")), 6)
            ' Opening the copy's page shows the description held by the source.
            Assert.Equal("first lab run", CType(s.Open("Expc"), ctlExperiment).txtExpDescription.Text)
            Dim f = CType(s.Open("Fitting Cases"), ctlARMNodeManager)
            SelectRow(s, f, 0)
            ' The fitting case copy keeps its experiments set, and its page selects the source's
            ' model.
            NameDialog(s, f, f.btnCopy, "Fitc")
            Assert.Equal("[Exp]", SetAsText(s, "FittingCases(""Fitc"").ExperimentsSet"))
            Assert.Equal("Rm", CStr(CType(s.Open("Fitc"), ctlFittingCase).cmbReactionModel.SelectedItem))
        End Using
    End Sub

    ' A rename typed into a manager's grid and refused (a name not unique, then a bad name) leaves
    ' the manager following the host's set after a delete.
    <Fact>
    Public Sub RefusedGridRenameStillFollowsHostAdds()
        ' The controllers are seeded by the host, so the manager starts with PIC1 and TIC2 in rows
        ' 0 and 1.
        Using s As New Session(Sub(h, b) SetValue(b, "UserControllers", {"PIC1", "TIC2"}))
            Dim m = CType(s.Open("Controllers"), ctlNodeManager)
            ' The current cell is placed on row 0 so that the name edit below is a rename of PIC1
            ' in the grid.
            m.grdNodes.CurrentCell = New DataGridCell(0, 0)
            ' "tic2" matches TIC2 when case is ignored, so the rename is refused and the help box
            ' shows the uniqueness rule.
            m.NodeTable.Rows(0)("Name") = "tic2"
            s.Pump()
            ' The help box is found by name anywhere under the session's control.
            Assert.Equal("Name tic2 is not unique in this table", CType(s.Control.Controls.Find("rtbHelpText", True)(0), RichTextBox).Text)
            SelectRow(s, m, 1)
            ' Row 1 is TIC2; after deleting it, the host's own change to the set must still add
            ' FIC9.
            Click(s, m, m.btnDelete)
            SetValue(s.Block, "UserControllers", {"PIC1", "FIC9"})
            s.Pump()
            Assert.NotNull(s.Node("FIC9"))
            ' "2pic" breaks the leading-character rule, which is the second kind of refusal.
            m.NodeTable.Rows(0)("Name") = "2pic"
            s.Pump()
            ' Row 1 is now FIC9; the following host write must still bring LIC3 into the tree.
            SelectRow(s, m, 1)
            Click(s, m, m.btnDelete)
            SetValue(s.Block, "UserControllers", {"PIC1", "LIC3"})
            s.Pump()
            Assert.NotNull(s.Node("LIC3"))
        End Using
    End Sub

    ' A side draw whose rename was refused (a name not unique, then a bad name) is still removed
    ' from the block when its row is deleted.
    <Fact>
    Public Sub SideDrawDeletedAfterARefusedRenameLeavesTheBlock()
        ' Two side draws are seeded; the Receivers page lists them on its Side Draws tab.
        Using s As New Session(Sub(h, b) SetValue(b, "SDRec", {"TOP", "MIDDLE"}))
            Dim page = CType(s.Open("Receivers"), ctlReceivers)
            page.tabReceivers.SelectedTab = page.tpgSideDraws
            s.Pump()
            Dim table = CType(page.grdSideDraws.DataSource, DataTable)
            ' The current cell is placed on MIDDLE's row so the edit below is a rename of MIDDLE.
            page.grdSideDraws.CurrentCell = New DataGridCell(table.Rows.IndexOf(table.Rows.Find("MIDDLE")), 0)
            ' Renaming MIDDLE to TOP duplicates a name and is refused, so SDRec still holds both
            ' entries.
            table.Rows.Find("MIDDLE")("Name") = "TOP"
            s.Pump()
            Assert.Equal("[TOP, MIDDLE]", SetAsText(s, "SDRec"))
            ' Deleting the row after that refusal still removes MIDDLE from the block.
            table.Rows.Find("MIDDLE").Delete()
            s.Pump()
            Assert.Equal("[TOP]", SetAsText(s, "SDRec"))
            page.grdSideDraws.CurrentCell = New DataGridCell(0, 0)
            ' "2ND" starts with a digit and is refused, and the row still leaves the block when
            ' deleted.
            table.Rows(0)("Name") = "2ND"
            s.Pump()
            table.Rows(0).Delete()
            s.Pump()
            Assert.Equal("[]", SetAsText(s, "SDRec"))
        End Using
    End Sub

    ' Sets the host keeps from others: a charge stream and a controller made in their managers can be
    ' chosen in an operating step and the controller shows in Controller Results; a required reflux
    ' drum with two liquids brings its level controllers.
    <Fact>
    Public Sub StreamAndControllerFromManagersReachStepsResultsAndDrumLevels()
        ' The step exists from the start, and the phases include two liquids, which the drum level
        ' controllers below depend on.
        Using s As New Session(Sub(h, b)
                                   SetValue(b, "OpSteps", {"S1"})
                                   SetValue(b, "OpStep(""S1"").Index", 1)
                                   SetValue(b, "ValidPhases", "Vapor-Liquid-Liquid")
                               End Sub)
            Dim c = CType(s.Open("Controllers"), ctlNodeManager)
            ' Both names are made through their managers, not seeded, so the step page must pick
            ' them up from the sets.
            NameDialog(s, c, c.btnNew, "PID1")
            Dim m = CType(s.Open("Material Addition"), ctlNodeManager)
            NameDialog(s, m, m.btnNew, "FEED")
            s.Open("Operating Steps")
            Dim p = CType(s.Open("S1"), ctlOperatingSteps)
            p.tabOpSteps.SelectedTab = p.tpgChangedParameters
            s.Pump()
            ' Each location fills the depends-on list with only the matching set: PID1 for
            ' Controller and FEED for Charge stream.
            For Each place In {"Controller", "Charge stream"}
                p.cmbLoc.SelectedItem = place
                s.Pump()
                Assert.Equal(If(place = "Controller", "PID1", "FEED"), String.Join("|", p.cmbDepends.Items.Cast(Of String)()))
            Next
            Dim res = CType(s.Open("Controller Results"), ctlControllerResults)
            ' Cell (1, 0) is column 1 of the first row, which shows the controller's name.
            Assert.Equal("PID1", res.grdControllerResults(1, 0).Value)
            Dim oh = CType(s.Open("OverHead"), ctlOverhead)
            ' The second level set point stays disabled until a reflux drum is required.
            Assert.False(oh.txtSetPointL2.Enabled)
            oh.chkRefluxDrumRequired.Checked = True
            s.Pump()
            Assert.True(oh.txtSetPointL2.Enabled)
            ' Requiring the drum adds DrumLevel1 and DrumLevel2 after the user's PID1 in the
            ' Controllers set.
            Assert.Equal("[PID1, DrumLevel1, DrumLevel2]", SetAsText(s, "Controllers"))
        End Using
    End Sub

End Class
