' Edits the set of operating steps held in the model and their run order, plus the end-condition
' settings for running several batches. A DataTable of Name, Status, Active and Position rows
' mirrors the model's step set. It is shown in the grid through a view sorted by Position, and
' each row has a matching ctlOperatingSteps control in Nodes and a child tree node under this
' manager's TreeNode. InitialiseFields builds the table once, fills it from each step control,
' compacts positions and reorders the tree to match. The buttons, model callbacks and
' create/delete overrides then keep table, tree, model set and nextRunPos in step. ACMValueChanged
' sends model changes to handlers and, outside standalone mode, passes each one on to every step
' control.
Imports BatchME
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Friend Class ctlOpStepManager
    Inherits ctlNodeManager

    ''' <summary>
    ''' Run position given to the next created step. PopulateNodeTable and NodeAddedFromModel raise
    ''' it to one past the highest RunPosition seen, CreateNewNode advances it, and ReallyDeleteNode
    ''' resets it to Nodes.Count + 1.
    ''' </summary>
    Private nextRunPos As Integer = 1
    Public Sub New(ByVal name As String, ByVal ACMSet As String, ByVal ACMAtt As String)
        ' isInitialising stays True while the designer builds the controls, so the change handlers
        ' below skip their model updates.
        isInitialising = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Mono's TabControl orders its pages by the designer's SetChildIndex calls; Windows keeps the order they were added in.
        If Utilities.IsMono Then tabNodeManager.TabPages.Remove(tpgMultipleBatches) : tabNodeManager.TabPages.Add(tpgMultipleBatches)

        'Add any initialization after the InitializeComponent() call
        mNodeName = name
        ' ACMSetName names the model set of step names that is read and rewritten here.
        ' ACMAttribute is the prefix of the per-step model path built in CreateNewNode.
        ACMSetName = ACMSet
        ACMAttribute = ACMAtt
        isInitialising = False
    End Sub

    Public Overrides Property IsEnabled() As Boolean
        Get
            Return mIsEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' mIsEnabled is stored first because EnableButtons reads IsEnabled to choose its
            ' branch.
            mIsEnabled = Value
            Dim view As DataView
            If Value = True Then 'IsEnabled
                EnableButtons(True)
                EnableMultiBatch(True)
                btnNew.Enabled = True
                view = NodeView
                view.AllowDelete = True
                view.AllowEdit = True
                view.AllowNew = True
                ' Binding to the dummy member and then back to the view makes the grid bind
                ' afresh, so it takes up the view's new Allow settings.
                grdNodes.SetDataBinding(DataSet, "Dummy")
                grdNodes.SetDataBinding(view, "")
            Else
                'Hide nodes and disable controls on opstepmanager
                EnableButtons(False)
                EnableMultiBatch(False)
                view = NodeView
                view.AllowDelete = False
                view.AllowEdit = False
                view.AllowNew = False
                grdNodes.SetDataBinding(DataSet, "Dummy")
                grdNodes.SetDataBinding(view, "")
            End If
            Dim opStep As ATNodeControl
            ' Every child step control gets the same enabled state as the manager.
            For Each opStep In Nodes.Values
                opStep.IsEnabled = Value
            Next
        End Set
    End Property

    Public Sub New()
        ' Designer constructor: it leaves the node name and model names unset.
        isInitialising = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        isInitialising = False
    End Sub

    Public Overrides Sub InitialiseFields()
        ' All setup is skipped while the manager is disabled. isInitialising then stays as it was.
        If IsEnabled Then
            isInitialising = True
            ApplyToolTips(Me, "")
            HelpProviderOpStepManager.HelpNamespace = MyBase.ABDHelpProvider.HelpNamespace
            ' The tab caption is replaced by the tree node text only while it still has the
            ' default "Nodes".
            If tpgNodes.Text = "Nodes" Then tpgNodes.Text = TreeNode.Text

            ' The table is created and styled only on the first call. Later calls just refill and
            ' rebind the existing table.
            If NodeTable Is Nothing Then
                NodeTable = New DataTable(NodeName)
                DataSet.Tables.Add(NodeTable)
                MyBase.InitNodeDataSet()
                ' Adds the Active and Position columns after the base class has set up its own
                ' columns.
                Me.InitNodeDataSet()
                Me.InitNodeStyle()
                NodeView = New DataView(NodeTable)
                grdNodes.SetDataBinding(NodeView, "")
            End If
            MyBase.PopulateNodeTable()
            ' Runs after the base populate, because it looks up with Rows.Find a row for every
            ' name in the model set.
            PopulateNodeTable()
            ' Must run before OrderTreeNodes, which indexes an array by Position - 1 and so needs
            ' positions 1 to n.
            ResetRunPos()
            OrderTreeNodes()
            ' Replaces NodeView with a view sorted by Position. The grid row index then equals run
            ' order, which the Up and Down buttons rely on.
            InitialiseOpStep()

            ' With no steps, only New is left to the user.
            If NodeTable.Rows.Count = 0 Then
                EnableButtons(False)
            Else
                EnableButtons(True)
            End If
            grdNodes.SetDataBinding(DataSet, "Dummy")
            grdNodes.SetDataBinding(NodeView, "")

            Utils.InitialiseCombo(cmbEndCondition, "", Nothing)
            Utils.InitialiseNud(nudNumberBatches, "", Nothing)
            Utils.InitialiseText(txtRelTolerance, "", Nothing)
            Utils.InitialiseText(txtAbsTolerance, "", Nothing)
            Utils.InitialiseNud(nudMaxNumBatches, "", Nothing)
            ' The multiple-batch tab is removed when not standalone, so EnableMultiBatch only
            ' touches it in standalone mode.
            If Not Utilities.IsStandAlone Then tabNodeManager.TabPages.Remove(tpgMultipleBatches)
            Me.Validate()
            isInitialising = False
        End If


    End Sub
    Private Sub InitialiseOpStep()
        btnCopy.Visible = True
        btnUp.Visible = True
        btnDown.Visible = True
        ' Only current rows are shown, sorted by Position. Deleted rows are left out of the grid
        ' index.
        Dim view As New DataView(NodeTable, "", "Position", DataViewRowState.CurrentRows)
        NodeView = view
        ' The view takes the manager's enabled state, as in the IsEnabled setter.
        If Not IsEnabled Then
            view.AllowDelete = False
            view.AllowEdit = False
            view.AllowNew = False
        End If
        grdNodes.SetDataBinding(view, "")
    End Sub


    ''' <summary>
    ''' Closes gaps in Position, but only when nextRunPos - 1 exceeds the row count. For example,
    ''' rows at 1, 3 and 5 with nextRunPos 6 become 1, 2 and 3 with nextRunPos 4.
    ''' </summary>
    Private Sub ResetRunPos()
        Dim runPos As Integer = 1
        Dim selectedRow As DataRow
        If nextRunPos - 1 > NodeTable.Rows.Count Then
            Dim sortedList As New SortedList
            For Each selectedRow In NodeTable.Rows
                ' SortedList orders rows by Position. Two rows sharing a Position make Add throw
                ' ArgumentException.
                sortedList.Add(selectedRow("Position"), selectedRow)
            Next
            isInitialising = False
            For Each selectedRow In sortedList.Values
                selectedRow("Position") = runPos
                runPos = runPos + 1
            Next
            nextRunPos = runPos
            ' isInitialising is left True here. InitialiseFields sets it False at its end.
            isInitialising = True
        End If

    End Sub

    ''' <summary>
    ''' Puts child tree nodes in run order. It needs Position values that are exactly 1 to row
    ''' count, with no gaps or repeats.
    ''' </summary>
    Private Sub OrderTreeNodes()
        Dim sortArray(NodeTable.Rows.Count - 1) As String
        Dim theRow As DataRow
        Dim theNode As TreeNode
        Dim indx As Integer
        Dim name As String
        Dim oldindx As Integer
        Dim oldNode As TreeNode
        Dim oldname As String

        For Each theRow In NodeTable.Rows
            oldindx = CInt(theRow("Position"))
            oldname = theRow("Name")
            ' sortArray(k) holds the name of the step with Position k + 1.
            sortArray(CInt(theRow("Position") - 1)) = theRow("Name")
        Next
        For indx = 0 To sortArray.Length - 1
            name = sortArray(indx)
            theNode = CType(Nodes(name), ctlOperatingSteps).TreeNode
            ' A step control with no tree node is reported to the user, and that position is left
            ' as it is.
            If theNode Is Nothing Then
                Utils.ABMMsgBox("No node for control " & name & vbCrLf & "Please report to Belnelia support")
            Else
                oldindx = theNode.Index
                oldNode = TreeNode.Nodes(indx)
                ' Swaps the wanted node into slot indx. Example: tree A,B with B at Position 1
                ' gives indx 0, theNode B at 1 and oldNode A. RemoveAt(1) and RemoveAt(0), then
                ' insert B at 0 and A at 1, gives B,A.
                If oldNode IsNot theNode Then
                    TreeNode.Nodes.RemoveAt(oldindx)
                    TreeNode.Nodes.RemoveAt(indx)
                    TreeNode.Nodes.Insert(indx, theNode)
                    TreeNode.Nodes.Insert(oldindx, oldNode)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' New rows default to Active True and Position 0. CreateNewNode or NodeAddedFromModel then
    ''' give them a real position.
    ''' </summary>
    Private Sub InitNodeDataSet()
        Dim activeColumn As New DataColumn("Active", GetType(Boolean))
        Dim positionColumn As New DataColumn("Position", GetType(Int32))

        activeColumn.DefaultValue = True
        NodeTable.Columns.Add(activeColumn)

        positionColumn.DefaultValue = 0
        NodeTable.Columns.Add(positionColumn)

    End Sub

    ''' <summary>
    ''' Copies Active and RunPosition from each step control into its row. The model set is indexed
    ''' from 1. Example: RunPositions 1, 4 and 2 leave nextRunPos at 5.
    ''' </summary>
    Private Sub PopulateNodeTable()
        Dim opStepSet As Object
        Dim opStepCount As Integer
        Dim opStepIndx As Integer
        Dim opStepName As String
        Dim opStep As ctlOperatingSteps
        Dim runPosition As Integer

        opStepSet = ControlContext.resolve(ACMSetName).value
        opStepCount = opStepSet.count
        For opStepIndx = 1 To opStepCount
            opStepName = opStepSet(opStepIndx)
            With NodeTable.Rows.Find(opStepName)
                opStep = CType(Nodes(opStepName), ctlOperatingSteps)
                .Item("Active") = opStep.Active
                runPosition = opStep.RunPosition
                .Item("Position") = opStep.RunPosition
                If runPosition >= nextRunPos Then nextRunPos = runPosition + 1
            End With
        Next opStepIndx
    End Sub

    ''' <summary>
    ''' Grid layout of Name, read-only Status and an Active checkbox. The order matters:
    ''' grdNodes_Leave treats column 2 as Active.
    ''' </summary>
    Private Sub InitNodeStyle()
        Dim tStyle As New DataGridTableStyle
        Dim cStyleName As New DataGridTextBoxColumn
        Dim cStyleStatus As New DataGridTextBoxColumn
        Dim cStyleActive As New DataGridBoolColumn

        cStyleName.MappingName = "Name"
        cStyleStatus.MappingName = "Status"
        cStyleActive.MappingName = "Active"

        cStyleName.Width = 100
        cStyleStatus.Width = 100
        cStyleActive.Width = 50

        cStyleName.HeaderText = "Name"
        cStyleStatus.HeaderText = "Status"
        cStyleActive.HeaderText = "Active"
        ' AllowNull False keeps the checkbox to two states.
        cStyleActive.AllowNull = False
        cStyleStatus.ReadOnly = True

        tStyle.GridColumnStyles.Add(cStyleName)
        tStyle.GridColumnStyles.Add(cStyleStatus)
        tStyle.GridColumnStyles.Add(cStyleActive)
        ' Matches the table name given in InitialiseFields, so the style applies to NodeView.
        tStyle.MappingName = NodeName

        grdNodes.TableStyles.Add(tStyle)
        ' On Mono an empty table style is also registered for the Dummy member used by the
        ' rebinding steps.
        If Utilities.IsMono Then grdNodes.TableStyles.Add(New DataGridTableStyle With {.MappingName = "Dummy"})

    End Sub


    ''' <summary>
    ''' While enabled, applies state to every editing button except New. While disabled, turns them
    ''' off whatever state is, and btnEdit is left alone in that branch.
    ''' </summary>
    Private Shadows Sub EnableButtons(ByVal state As Boolean)
        If IsEnabled Then
            btnEdit.Enabled = state
            btnRename.Enabled = state
            btnDelete.Enabled = state
            btnCopy.Enabled = state
            btnUp.Enabled = state
            btnDown.Enabled = state
        Else
            btnNew.Enabled = False 'this value needed to prevent exception and brand new dataset
            btnRename.Enabled = False
            btnDelete.Enabled = False
            btnCopy.Enabled = False
            btnUp.Enabled = False
            btnDown.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Inputs used only by the "Fixed number of batches" end condition.
    ''' </summary>
    Private Sub EnableFixedBatches(ByVal state As Boolean)
        lblNumberBatches.Enabled = state
        nudNumberBatches.Enabled = state
    End Sub

    ''' <summary>
    ''' Tolerance and batch-limit inputs used by the two holdup-change end conditions.
    ''' </summary>
    Private Sub EnableHoldups(ByVal state As Boolean)
        lblRelTolerance.Enabled = state
        txtRelTolerance.Enabled = state
        lblAbsTolerance.Enabled = state
        txtAbsTolerance.Enabled = state
        lblMaxNumBatches.Enabled = state
        nudMaxNumBatches.Enabled = state
    End Sub

    Private Sub EnableMultiBatch(ByVal state As Boolean)
        ' The tab is only present in standalone mode, because InitialiseFields removes it
        ' otherwise.
        If Utilities.IsStandAlone Then tpgMultipleBatches.Enabled = state
    End Sub

    ''' <summary>
    ''' Duplicates the selected step under the first free name SourceName_i, with i counting up from
    ''' 1. Example: with "Heat_1" taken, "Heat" is copied to "Heat_2".
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim Source As ctlOperatingSteps
        Dim Dest As ctlOperatingSteps
        Dim rn As Integer
        Dim SourceName As String = String.Empty
        Dim DestName As String = String.Empty
        Dim Found As Boolean = False
        Dim i As Integer
        Dim theRow As DataRow
        ' DoingCopy stays True until the copy ends, so other code can tell that a row is being
        ' added by a copy.
        DoingCopy = True
        rn = grdNodes.CurrentRowIndex
        SourceName = NodeView(rn).Row("Name")
        Source = CType(Nodes(SourceName), ctlOperatingSteps)
        i = 1
        While Not Found
            If Not NodeTable.Rows.Contains(SourceName & "_" & (i.ToString)) Then
                DestName = SourceName & "_" & (i.ToString)
                Found = True
            End If
            i += 1
        End While
        If Not DestName Is Nothing Then
            If DestName <> SourceName Then
                ' Moves the grid cursor to the slot the new row will take before the row is added.
                grdNodes.CurrentRowIndex = NodeTable.Rows.Count
                theRow = NodeTable.NewRow
                theRow.Item("Name") = DestName
                NodeTable.Rows.Add(theRow)

                ' Expects that adding the row has put a control named DestName into Nodes. The
                ' source settings are then copied onto it.
                Dest = CType(Nodes(DestName), ctlOperatingSteps)
                Source.Copy(Dest)
                Utils.FlagOpStepsDirty()
            End If
            ' Selection goes back to the source row afterwards.
            grdNodes.CurrentRowIndex = rn
            DoingCopy = False
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected step with the one above it in run order. The first row has nothing above,
    ''' so nothing happens there.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim currentRowNum As Integer
        Dim lowerRow As DataRow
        Dim higherRow As DataRow
        Dim lowerPosition As Integer
        Dim higherPosition As Integer
        Dim higherIndex As Integer
        Dim lowerIndex As Integer
        Dim lower As ctlOperatingSteps
        Dim higher As ctlOperatingSteps
        Dim higherNode As TreeNode
        Dim lowerNode As TreeNode
        currentRowNum = grdNodes.CurrentRowIndex
        If currentRowNum <> 0 Then
            lowerRow = NodeView(currentRowNum).Row
            higherRow = NodeView(currentRowNum - 1).Row

            ' Both Position writes stay pending until EndEdit, so the sorted view does not reorder
            ' rows between the two assignments.
            lowerRow.BeginEdit()
            higherRow.beginEdit()

            lowerPosition = CInt(lowerRow("Position"))
            higherPosition = CInt(higherRow("Position"))
            lowerRow("Position") = higherPosition
            higherRow("Position") = lowerPosition

            lowerRow.EndEdit()
            higherRow.EndEdit()

            lower = CType(Nodes(lowerRow("Name")), ctlOperatingSteps)
            higher = CType(Nodes(higherRow("Name")), ctlOperatingSteps)
            lowerNode = lower.TreeNode
            higherNode = higher.TreeNode
            lowerIndex = lowerNode.Index
            higherIndex = higherNode.Index
            ' Both nodes are removed, then reinserted at Position - 1. The smaller index is
            ' inserted first so the second insert lands correctly. Example: Positions 3 and 2
            ' swap, lowerNode goes to index 1 and higherNode to index 2.
            TreeNode.Nodes.Remove(lowerNode)
            TreeNode.Nodes.Remove(higherNode)
            TreeNode.Nodes.Insert(higherPosition - 1, lowerNode)
            TreeNode.Nodes.Insert(lowerPosition - 1, higherNode)
            ' The selection follows the moved step up one row.
            grdNodes.CurrentRowIndex = currentRowNum - 1
        End If
    End Sub

    ''' <summary>
    ''' Mirror of btnUp_Click. The last row has nothing below, so nothing happens there.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim currentRowNum As Integer
        Dim lowerRow As DataRow
        Dim higherRow As DataRow
        Dim lowerPosition As Integer
        Dim higherPosition As Integer
        Dim higherIndex As Integer
        Dim lowerIndex As Integer
        Dim lower As ctlOperatingSteps
        Dim higher As ctlOperatingSteps
        Dim higherNode As TreeNode
        Dim lowerNode As TreeNode
        currentRowNum = grdNodes.CurrentRowIndex
        If currentRowNum <> NodeTable.Rows.Count - 1 Then
            lowerRow = NodeView(currentRowNum).Row
            higherRow = NodeView(currentRowNum + 1).Row
            lowerRow.BeginEdit()
            higherRow.beginEdit()
            lowerPosition = CInt(lowerRow("Position"))
            higherPosition = CInt(higherRow("Position"))
            lowerRow("Position") = higherPosition
            higherRow("Position") = lowerPosition
            lowerRow.EndEdit()
            higherRow.EndEdit()

            lower = CType(Nodes(lowerRow("Name")), ctlOperatingSteps)
            higher = CType(Nodes(higherRow("Name")), ctlOperatingSteps)
            lowerNode = lower.TreeNode
            higherNode = higher.TreeNode
            lowerIndex = lowerNode.Index
            higherIndex = higherNode.Index
            TreeNode.Nodes.Remove(lowerNode)
            TreeNode.Nodes.Remove(higherNode)
            ' Inserts at the smaller index first. Example: Positions 1 and 2 swap, higherNode goes
            ' to index 0 and lowerNode to index 1.
            TreeNode.Nodes.Insert(lowerPosition - 1, higherNode)
            TreeNode.Nodes.Insert(higherPosition - 1, lowerNode)
            grdNodes.CurrentRowIndex = currentRowNum + 1
        End If
    End Sub

    ''' <summary>
    ''' If focus leaves the grid while the Active column (index 2) is current, the pending checkbox
    ''' edit is committed to its row rather than lost.
    ''' </summary>
    Private Sub grdNodes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdNodes.Leave
        If IsEnabled Then
            Dim cell As DataGridCell
            Dim Column As DataGridBoolColumn
            cell = grdNodes.CurrentCell
            If cell.ColumnNumber = 2 Then
                Column = CType(grdNodes.TableStyles(NodeName).GridColumnStyles("Active"), DataGridBoolColumn)
                grdNodes.EndEdit(Column, cell.RowNumber, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables the inputs for the chosen end condition. Any other text leaves the enabled states as
    ''' they are.
    ''' </summary>
    Private Sub cmbEndCondition_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndCondition.SelectedValueChanged
        Dim cmb As ComboBox
        Dim selection As String
        cmb = CType(sender, ComboBox)
        selection = cmb.SelectedItem.ToString
        Select Case selection
            Case "Fixed number of batches"
                EnableFixedBatches(True)
                EnableHoldups(False)
            Case "Mass holdup changes", "Molar holdup changes"
                EnableFixedBatches(False)
                EnableHoldups(True)
        End Select
        ' The model is written only after initialisation, so filling the combo does not echo
        ' values back.
        If Not isInitialising Then
            Utils.StringUpdate(cmb, "", False, False)
            Me.Validate()
        End If
    End Sub

    Private Sub cmbEndCondition_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndCondition.Enter
        BSTop.ShowDescription(sender)
    End Sub


    Private Sub nudNumberBatches_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumberBatches.ValueChanged
        ' Like the other numeric handlers, this skips the model write during initialisation.
        If Not isInitialising Then
            Utils.NumberUpdate(sender)
            Me.Validate()
        End If
    End Sub

    Private Sub nudNumberBatches_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudNumberBatches.KeyPress
        ' Enter commits at once, and Handled stops the key from being processed further.
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub nudNumberBatches_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumberBatches.Leave
        If Not isInitialising Then
            Utils.NumberUpdate(sender)
            Me.Validate()
        End If
    End Sub


    Private Sub nudNumberBatches_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumberBatches.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub txtRelTolerance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelTolerance.Leave
        ' Unlike the numeric-box handlers, the text boxes commit on leaving even during
        ' initialisation.
        Utils.NumberUpdate(sender)
        Me.Validate()
    End Sub

    Private Sub txtRelTolerance_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRelTolerance.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If

    End Sub

    Private Sub txtRelTolerance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelTolerance.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Private Sub txtAbsTolerance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAbsTolerance.Leave
        Utils.NumberUpdate(sender)
        Me.Validate()
    End Sub

    Private Sub txtAbsTolerance_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAbsTolerance.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub


    Private Sub txtAbsTolerance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAbsTolerance.Enter
        BSTop.ShowDescription(sender)
    End Sub
    Private Sub nudMaxNumBatches_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMaxNumBatches.ValueChanged
        If Not isInitialising Then
            Utils.NumberUpdate(sender)
            Me.Validate()
        End If
    End Sub

    Private Sub nudMaxNumBatches_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudMaxNumBatches.KeyPress
        If e.KeyChar = vbCr Then
            Utils.NumberUpdate(sender)
            Me.Validate()
            e.Handled = True
        End If
    End Sub

    Private Sub nudMaxNumBatches_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMaxNumBatches.Enter
        BSTop.ShowDescription(sender)
    End Sub

    Public Overrides Sub ACMValueChanged(ByVal var As String)
        Dim theRow As DataRow

        ' Names containing _OP( or _TIME(, in any case, are ignored entirely, including the
        ' forwarding to step controls.
        If Not (var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(")) Then

            ' A change to the step set itself goes to SetChangeHandler.
            If var = ACMSetName Then
                SetChangeHandler()
            End If
            ' Matches names that start with OpStep and contain .Index, such as
            ' OpStep("Fill").Index. One name can match several of these tests.
            If Regex.IsMatch(var, "^(OpStep).+\.Index") Then
                HandleIndexFlagChange(var)
            End If
            If Regex.IsMatch(var, "^(OpStep).+\.Active") Then
                HandleActiveFlagChange(var)
            End If
            ' Any name containing Valid, anywhere in it, goes to the validity handler.
            If Regex.IsMatch(var, "Valid") Then
                HandleNodeValidChanges(var)
            End If

            ' Outside standalone mode each step control also receives every change that passes the
            ' filter.
            If Not Utilities.IsStandAlone Then
                For Each theRow In NodeTable.Rows
                    Dim stepName As String = theRow("Name")
                    CType(Nodes(stepName), ctlOperatingSteps).ACMValueChanged(var)
                Next
            End If
        End If
    End Sub

    Friend Overrides Sub AfterRenameHandler(ByVal aList As ArrayList)
        Dim key As String
        Dim theRow As DataRow

        ' The key comes from Utilities.FindMissingName, comparing aList with ACMSetCache. The row
        ' is dropped only outside a rename and only while Nodes still has that key.
        key = Utilities.FindMissingName(aList, ACMSetCache)
        If Not DoingRename Then
            theRow = NodeTable.Rows.Find(key)
            If Nodes.Contains(key) Then
                NodeTable.Rows.Remove(theRow)
            End If
        End If
    End Sub

    Friend Overrides Sub AfterDeleteHandler(ByVal aList As ArrayList)
        Dim key As String
        Dim theRow As DataRow

        ' Same steps as AfterRenameHandler, applied after a delete.
        key = Utilities.FindMissingName(aList, ACMSetCache)
        If Not DoingRename Then
            theRow = NodeTable.Rows.Find(key)
            If Nodes.Contains(key) Then
                NodeTable.Rows.Remove(theRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a step's model index into its row's Position.
    ''' </summary>
    Private Sub HandleIndexFlagChange(ByVal var As String)
        Dim key As String
        Dim indx As Integer
        Dim theRow As DataRow

        ' The first regex takes ("name") from the path, and the second keeps the first run of name
        ' characters. OpStep("Fill").Index gives Fill.
        key = Regex.Match(var, "\(""\w+""\)").ToString
        indx = CInt(ControlContext.resolve(var).value)
        key = Regex.Match(key, "[\w*|\d*|_*]+").ToString
        theRow = NodeTable.Rows.Find(key)
        If Not theRow Is Nothing Then
            If theRow("Position") <> indx Then
                theRow("Position") = indx
                ' The tree is reordered only when positions are distinct. Example: swapping
                ' positions 1 and 2 makes the first update leave both rows at 2, so the reorder
                ' waits for the second update.
                If Not DuplicatePositionP() Then OrderTreeNodes()
            End If
        End If
    End Sub

    ''' <summary>
    ''' True at the first Position seen twice, found by a linear scan with ArrayList.Contains. An
    ''' empty table gives False.
    ''' </summary>
    Private Function DuplicatePositionP() As Boolean
        Dim theRow As DataRow
        Dim thePositions As New ArrayList

        For Each theRow In NodeTable.Rows
            If thePositions.Contains(theRow("Position")) Then
                DuplicatePositionP = True
                Exit Function
            Else
                thePositions.Add(theRow("Position"))
            End If
        Next
        DuplicatePositionP = False
    End Function

    Private Sub HandleActiveFlagChange(ByVal var As String)
        Dim key As String
        Dim flagValue As Integer
        Dim theRow As DataRow

        key = Regex.Match(var, "\(""\w+""\)").ToString

        ' The flag is read before the rename check, but it is applied only outside a rename.
        flagValue = CInt(ControlContext.resolve(var).value)
        If Not DoingRename Then
            key = Regex.Match(key, "[\w*|\d*|_*]+").ToString
            theRow = NodeTable.Rows.Find(key)
            ' Writes only on a difference, so an unchanged flag raises no row change.
            If theRow("Active") <> flagValue Then
                theRow("Active") = flagValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' The page is valid unless an active row's Status is "Incomplete" or empty. Inactive rows are
    ''' ignored, and an empty table counts as valid.
    ''' </summary>
    Friend Overrides Sub tpgNodes_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgNodes.Validated
        Dim isValid As Boolean = True
        Dim theRow As DataRow
        Dim Status As String
        For Each theRow In NodeTable.Rows
            If theRow("Active") = True Then
                Status = theRow("Status")
                If Status = "Incomplete" Or Status = "" Then
                    isValid = False
                End If
            End If
        Next
        Valid = isValid
        Utilities.setValidIcon(sender, isValid)
    End Sub
    Friend Overrides Sub ReallyDeleteNode(ByVal theRow As DataRow)
        Dim name As String
        Dim runPosition As Integer
        Dim hadToRemoveReference As Boolean = False
        Dim cell As Object
        Dim cellValue As Object
        Dim newCellValue As Object
        Dim opstepName As String
        name = CStr(theRow.Item("Name"))
        runPosition = CInt(theRow.Item("Position"))
        ' The control leaves Nodes before Delete and Dispose, so nothing looks it up through Nodes
        ' while it is being torn down.
        If Nodes.Contains(name) Then
            Dim opstep As BatchSep.ATNodeControl
            opstep = CType(Nodes(name), BatchSep.ATNodeControl)
            Nodes.Remove(name)
            opstep.Delete()
            opstep.Dispose()
        End If
        FindNamedTreeNode(name).Remove()


        ' Rebuilds the model set as a fresh copy. It is written back only if the deleted name was
        ' present in it.
        cell = ControlContext.resolve(ACMSetName)
        cellValue = cell.value
        newCellValue = ControlContext.NewStringSet
        For Each opstepName In cellValue
            newCellValue.addvalues(opstepName)
            If opstepName = name Then hadToRemoveReference = True
        Next
        If hadToRemoveReference Then
            newCellValue.removevalues(name)
            cell.value = newCellValue
        End If
        RenumberOpSteps(name)
        ' RenumberOpSteps has just made positions 1 to count. Example: deleting the step at 2 of
        ' 1, 2 and 3 renumbers the rest to 1 and 2, and nextRunPos becomes 3.
        nextRunPos = Nodes.Count + 1
    End Sub

    ''' <summary>
    ''' Renumbers all rows except oldName to 1, 2, 3 and so on in Position order. Only rows whose
    ''' Position changes are written.
    ''' </summary>
    Private Sub RenumberOpSteps(ByVal oldName As String)
        Dim theRow As DataRow
        Dim sortedList As New SortedList
        Dim theName As String
        Dim thePosition As Integer
        Dim NewPosition As Integer

        For Each theRow In NodeTable.Rows
            theName = CStr(theRow.Item("Name"))
            thePosition = CInt(theRow.Item("Position"))
            If Not theRow.Item("Name") = oldName Then
                sortedList.Add(theRow.Item("Position"), theRow)
            End If
        Next
        For NewPosition = 0 To sortedList.Count - 1
            theRow = sortedList.GetByIndex(NewPosition)
            If CInt(sortedList.GetKey(NewPosition)) <> NewPosition + 1 Then
                theRow.Item("Position") = NewPosition + 1
            End If
        Next
    End Sub

    Friend Overrides Sub CreateNewNode(ByVal row As DataRow)
        Dim cell As Object, cellValue As Object, newCellValue As Object, opstepName As String


        ' Appends the new name to a copy of the model set.
        cell = ControlContext.resolve(ACMSetName)
        cellValue = cell.value
        newCellValue = ControlContext.newstringset
        For Each opstepName In cellValue
            newCellValue.addvalues(opstepName)
        Next
        opstepName = CStr(row.Item("Name"))
        newCellValue.AddValues(opstepName)
        ' The set is assigned while the grid is bound to the dummy member and rebound afterwards,
        ' so the grid is not bound to NodeView during the assignment.
        grdNodes.SetDataBinding(DataSet, "Dummy")
        cell.value = newCellValue
        grdNodes.SetDataBinding(NodeView, "")
        ' Builds the step's model path as ACMAttribute("name") for its active and index
        ' attributes.
        cell = ACMAttribute & "(""" & opstepName & """)"
        ControlContext.resolve(cell).active.value = row("Active")
        ' The new step goes last in run order, and its model index is set to that same position.
        row("Position") = nextRunPos
        nextRunPos += 1
        ControlContext.resolve(cell).index.value = row("Position")
        StopOpStepChargeFlow(opstepName)


        Utils.FlagOpStepsDirty()
    End Sub

    ''' <summary>
    ''' Seeds a new step with the continuous charge flows of the step that would run just before it.
    ''' </summary>
    Private Sub StopOpStepChargeFlow(ByVal NewOpStepName As String)
        Dim OpStep As Object
        Dim CurrentVarstream As String
        Dim NewVarstream As Integer
        Dim NewVarName As Object
        Dim theCharge As String
        Dim OpStepName As String
        Dim Var As Object
        Dim change As String
        Dim CurrentVar As Object
        Dim CurrentChange As Object
        Dim lastIndex As Integer
        Dim lastOpStep As String = ""

        OpStep = ControlContext.OpStep(NewOpStepName)
        NewVarName = ControlContext.NewStringSet
        NewVarstream = OpStep.Index.value
        lastIndex = 0
        ' Picks the active step, other than the new one, with the highest index. On ties the first
        ' one found wins, and if none has an index above 0 nothing is copied.
        For Each OpStepName In ControlContext.OpSteps.value
            If OpStepName <> NewOpStepName Then
                Var = ControlContext.OpStep(OpStepName)
                If Var.active.value And Var.index.value > lastIndex Then
                    lastIndex = Var.index.value
                    lastOpStep = OpStepName
                End If
            End If
        Next
        If lastOpStep <> "" Then
            CurrentVar = ControlContext.OpStep(lastOpStep)
            ' Entries in the new step's Vars set are numbered from 1.
            NewVarstream = 1
            For Each CurrentVarstream In CurrentVar.Vars.value
                With CurrentVar.change(CurrentVarstream)
                    If .loc.value = "Charge stream" Then
                        theCharge = CurrentVar.change(CurrentVarstream).charge.value
                        If theCharge <> "" Then
                            ' Dose charges are skipped, and only charges whose chosen flow rate is
                            ' above zero are carried on.
                            If Not ControlContext.Charge(theCharge).IsDose.value Then

                                CurrentChange = CurrentVar.change(CurrentVarstream)
                                change = CurrentChange.change.value
                                If (change = "Mole flow rate" And CurrentChange.NewMoleFlow.value > 0.0) _
                                Or (change = "Mass flow rate" And CurrentChange.NewMassFlow.value > 0.0) _
                                Or (change = "Volume flow rate" And CurrentChange.NewVolumeFlow.value > 0.0) Then
                                    ' Vars is reassigned with the grown set before Change(n) is
                                    ' written. Only location, charge and change type are set, not
                                    ' the flow values. Example: one mass-flow charge at 2.0 gives
                                    ' the new step entry 1 with that charge and "Mass flow rate".
                                    NewVarName.AddValues(NewVarstream)
                                    OpStep.Vars.value = NewVarName
                                    OpStep.Change(NewVarstream).Loc.value = "Charge stream"
                                    OpStep.Change(NewVarstream).Charge.value = theCharge
                                    OpStep.Change(NewVarstream).Change.value = change
                                    NewVarstream += 1
                                End If
                            End If
                        End If
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds a row, control and tree node for every name in the model set that the table lacks.
    ''' Nothing is done during a rename.
    ''' </summary>
    Friend Overrides Sub NodeAddedFromModel()
        Dim Var As Object
        Var = ControlContext.resolve(ACMSetName).value
        Dim counter As Integer
        Dim name As String

        Dim newNodes As New Collection
        Dim newNode As ctlOperatingSteps

        Dim theRow As DataRow

        Dim runPos As Integer
        Dim currentNode As TreeNode

        If Not DoingRename Then
            For counter = 1 To Var.count
                name = Var(counter)
                If Not NodeTable.Rows.Contains(name) Then newNodes.Add(name)
            Next
            For Each name In newNodes
                isInitialising = True
                ' On Mono the cursor is moved only once the grid has a handle.
                If grdNodes.IsHandleCreated OrElse Not Utilities.IsMono Then grdNodes.CurrentRowIndex = NodeTable.Rows.Count
                theRow = NodeTable.NewRow
                theRow.Item("Name") = name

                NodeTable.Rows.Add(theRow)
                ' An existing control under that name is reused, otherwise a new one is created.
                If Nodes.Contains(name) Then
                    newNode = CType(Nodes(name), ctlOperatingSteps)
                Else
                    newNode = CType(CreateSubControl(name), ctlOperatingSteps)
                End If

                If Not ACMSetCache.Contains(name) Then ACMSetCache.Add(name)
                currentNode = FindNamedTreeNode(name)
                If currentNode Is Nothing Then
                    currentNode = TreeNode.Nodes.Add(name)
                End If
                ' The tree node and the control refer to each other through Tag and TreeNode.
                currentNode.Tag = newNode
                newNode.TreeNode = currentNode
                currentNode.NodeFont = Utils.NormalFont
                newNode.InitialiseFields()

                ' Status comes from the control's own Valid once its fields are initialised.
                If newNode.Valid Then
                    theRow.Item("Status") = "Complete"
                Else
                    theRow.Item("Status") = "Incomplete"
                End If

                theRow.Item("Active") = newNode.Active
                runPos = newNode.RunPosition
                theRow.Item("Position") = newNode.RunPosition
                ' Keeps nextRunPos one past the highest position seen.
                If runPos >= nextRunPos Then nextRunPos = runPos + 1
                If Not (newNode.ACMValidAtt Is Nothing) Then
                    ' The model's validity attribute is written only when it differs. Outside
                    ' standalone mode the change is also raised as a parameter change.
                    If ControlContext.resolve(newNode.ACMValidAtt).value <> newNode.Valid Then
                        ControlContext.resolve(newNode.ACMValidAtt).value = newNode.Valid
                        If Not Utilities.IsStandAlone Then
                            ControlContext.RaiseParameterChanged(newNode.ACMValidAtt)
                        End If
                    End If
                End If
                isInitialising = False
            Next
        End If
    End Sub
    Private Sub HH_tabNodeManager(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabNodeManager.HelpRequested
        ' F1 on the tab control, or on either page below, opens HTML help through this manager's
        ' help provider.
        Utilities.callHTMLHelp(ControlContext, Me.tabNodeManager, Me.HelpProviderOpStepManager)
    End Sub
    Private Sub HH_tpgNodes(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgNodes.HelpRequested
        Utilities.callHTMLHelp(ControlContext, Me.tpgNodes, Me.HelpProviderOpStepManager)
    End Sub
    Private Sub HH_tpgMultipleBatches(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgMultipleBatches.HelpRequested
        Utilities.callHTMLHelp(ControlContext, Me.tpgMultipleBatches, Me.HelpProviderOpStepManager)
    End Sub
End Class
