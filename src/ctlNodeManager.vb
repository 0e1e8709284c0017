Imports System.Text.RegularExpressions

''' <summary>
'''   The base class for the controls that manage the lists of controller,
'''   experiments, fitting cases, reaction models, and material additions.
'''   This managages the creation and destruction of the appropriate specific
'''   controls and their appearance on screen.
''' </summary>
''' <remarks>
''' </remarks>
Partial Friend Class ctlNodeManager

#Region "   Private Members"
	Friend mNodeName As String
	Private mNodes As New Hashtable
	Private WithEvents mNodeTable As DataTable
	Private mNodeView As DataView
	' Holds the name of the ACM Set associated with this node
	Private mACMSetName As String
	' Holds the ACM Attribute to use for dynamic loading
	Private mACMAttribute As String
	' Holds the cached contents of the ACM Set as it was before changes
	Private mACMSetCache As New ArrayList
	' Holds the a flag to say that the name of a node is being changed
	' and the new name
	Private mNewName As String = ""
	' Hold a flag to indicate whether the row is to be removed again or not
	Private RejectRow As Boolean = False
#End Region

#Region "   Constructor"
	Public Sub New()
		MyBase.New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call

	End Sub
#End Region

#Region "   Public Declarations"
	Friend DoingRename As Boolean = False
	Friend DoingCopy As Boolean = False
	' Holds the name of the source node for all copy operations
	Friend SourceName As String

	Public Event ValidChanged(ByVal sender As BatchSep.ctlABSForm)
	Public Event PageValidChanged(ByVal sender As System.Windows.Forms.TabPage, ByVal state As Boolean)
#End Region

#Region "    Properties"
	'   The NodeName helps identify the control as a specific instance of
	'   a class of nodes ("Controller", "ChargeStream", etc.
	Public ReadOnly Property NodeName() As String
		Get
			Return mNodeName
		End Get
	End Property
	' The list of nodes (controls) in this category
	Public ReadOnly Property Nodes() As Hashtable
		Get
			Return mNodes
		End Get
	End Property
	' The table that holds the node names and status that are displayed in the
	' grid
	Public Property NodeTable() As DataTable
		Get
			Return mNodeTable
		End Get
		Set(ByVal Value As DataTable)
			mNodeTable = Value
		End Set
	End Property
	' Holds the name of the ACM Set associated with this node
	Public Property ACMSetName() As String
		Get
			Return mACMSetName
		End Get
		Set(ByVal Value As String)
			mACMSetName = Value
		End Set
	End Property
	' Holds the ACM Attribute to use for dynamic loading
	Public Property ACMAttribute() As String
		Get
			Return mACMAttribute
		End Get
		Set(ByVal Value As String)
			mACMAttribute = Value
		End Set
	End Property
	' Holds the clone of the ACM Set so that differences between the old and new
	' set are generated.  This allows for changes from the charge to be detected
	' and cascaded to the right action
	Public Property ACMSetCache() As ArrayList
		Get
			Return mACMSetCache
		End Get
		Set(ByVal Value As ArrayList)
			mACMSetCache = Value
		End Set
	End Property
	' Holds the a flag to say that the name of a node is being changed
	' and the new name
	Public Property NewName() As String
		Get
			Return mNewName
		End Get
		Set(ByVal Value As String)
			mNewName = Value
		End Set
	End Property
	' Holds the Node View
	Friend Property NodeView() As DataView
		Get
			Return mNodeView
		End Get
		Set
			mNodeView = value
		End Set
	End Property
	Public Overrides Property IsEnabled() As Boolean
		Get
			Return mIsEnabled
		End Get
		Set(ByVal Value As Boolean)
			mIsEnabled = value

			If value Then
				' Enable all buttons
				EnableButtons(True)

				' The delete, copy, and new buttons are always available
				' when enabled but can be disabled by activeX permissions
				btnNew.Enabled = True
				With NodeView
					.AllowDelete = True
					.AllowEdit = True
					.AllowNew = True
					' Binding to another member and back forces the grid to rebind to NodeView, so
					' it picks up the changed Allow flags.
					grdNodes.SetDataBinding(DataSet, "Dummy")
					grdNodes.SetDataBinding(NodeView, "")
				End With
			Else
				' Disable all buttons
				EnableButtons(False)
				With NodeView
					.AllowDelete = False
					.AllowEdit = False
					.AllowNew = False
					grdNodes.SetDataBinding(DataSet, "Dummy")
					grdNodes.SetDataBinding(NodeView, "")
				End With
			End If
			' propagate the IsEnabled to the children
			Dim node As ATNodeControl
			' Children follow the manager's enabled state.
			For Each node In Nodes.Values
				node.IsEnabled = value
			Next
		End Set
	End Property
#End Region

#Region "   New with Arguments"
	Public Sub New(ByVal name As String, ByVal ACMSet As String, _
				   ByVal ACMAtt As String)
		'   This version of new sets the name and ACMSet of the control
		'   so that it does not need to be done manually 
		MyBase.New()

		'set isinitialising - we're adding components here (!!)
		isInitialising = True

		'   Call to the InitializeComponent needed as the designer is 
		InitializeComponent()
		mNodeName = name
		ACMSetName = ACMSet
		ACMAttribute = ACMAtt
		isInitialising = False
	End Sub
#End Region

#Region "   Initialisation"
	Public Overrides Sub InitialiseFields()
		Dim e As System.EventArgs = New System.EventArgs()
		' A disabled manager is not initialised at all, so its table and grid are neither built
		' nor refreshed.
		If IsEnabled = False Then Exit Sub
		'set isinitialising - we're adding components here (!!)
		isInitialising = True
		'   Need to perform any specific initialisation first
		' most is independent of being enabled or not
		MyBase.InitialiseFields()
		HelpProviderNodeManager.HelpNamespace = ABDHelpProvider.HelpNamespace
		If tpgNodes.Text = "Nodes" Then tpgNodes.Text = TreeNode.Text
		If TreeNode.Text = "Charge Streams" Or TreeNode.Text = "Recycle Streams" Then
			tpgNodes.Text = "Streams"
		End If
		Call SetupHelp()

		' NodeTable is built and styled only once. Later calls only repopulate it.
		If NodeTable Is Nothing Then
			' Do this only once - costly time wise
			'   set up the list of nodes and their dataset
			NodeTable = New System.Data.DataTable(NodeName)
			DataSet.Tables.Add(NodeTable)
			InitNodeDataSet()
			InitNodeStyle()
			' Initialise the nodes view
			NodeView = New DataView(NodeTable)
			grdNodes.SetDataBinding(NodeView, "")
		End If
		'   populate the node tables (indexes, displays)
		PopulateNodeTable()
		If NodeTable.Rows.Count = 0 Then
			EnableButtons(False)
		Else : EnableButtons(True)
		End If

		grdNodes.SetDataBinding(DataSet, "Dummy")
		grdNodes.SetDataBinding(NodeView, "")

		' Op step managers are not validated here.
		If Not TypeOf Me Is ctlOpStepManager Then Validate()
		If TreeNode.Text.Equals("Internals") Then
			Dim pressureHoldupParam As String
			pressureHoldupParam = CStr(ControlContext.Resolve("PressureHoldUps").Value)
			' The Internals panel is disabled when PressureHoldUps is "Fixed".
			Enabled = Not pressureHoldupParam.Equals("Fixed")
		End If
		isInitialising = False
	End Sub
	Friend Sub InitNodeDataSet()
		Dim name_col As New DataColumn("Name", GetType(String))
		Dim status_col As New DataColumn("Status", GetType(String))
		Dim keys(1) As DataColumn
		name_col.DefaultValue = ""
		status_col.DefaultValue = ""
		NodeTable.Columns.Add(name_col)
		NodeTable.Columns.Add(status_col)
		keys(0) = name_col
		' Name is the primary key, so Rows.Contains and Rows.Find work by name, and the table
		' refuses a duplicate name with a ConstraintException.
		NodeTable.PrimaryKey = keys
	End Sub
	Private Sub InitNodeStyle()
		' Initialise the grid
		Dim nodeStyle As New DataGridTableStyle
		Dim nameStyle As New DataGridTextBoxColumn
		Dim statusStyle As New DataGridTextBoxColumn
		nameStyle.MappingName = "Name"
		statusStyle.MappingName = "Status"
		nameStyle.Width = 100
		statusStyle.Width = 100
		nameStyle.HeaderText = "Name"
		statusStyle.HeaderText = "Status"
		statusStyle.ReadOnly = True
		nodeStyle.GridColumnStyles.Add(nameStyle)
		nodeStyle.GridColumnStyles.Add(statusStyle)
		' This must equal the DataTable name, which is NodeName, for the grid to apply this style.
		nodeStyle.MappingName = NodeName
		' the grid is initialised.  The primary key is used in the grid
		'   THE DATASOURCE IS SET OUTSIDE THIS FUNCTION - IT CANNOT ACHIEVE THE 
		'   SAME RESULT AS THE 'SetDataSource' call

		grdNodes.TableStyles.Add(nodeStyle)
		If Utilities.IsMono Then grdNodes.TableStyles.Add(New DataGridTableStyle With {.MappingName = "Dummy"})

	End Sub
	Friend Sub PopulateNodeTable()
		Dim theNodeIO As Object, theNodeNames As Object, nn As Integer, i As Integer
		Dim theName As String, theRow As DataRow, theNode As ATNodeControl
		Dim theTreeNode As TreeNode, isValid As Boolean

		' The model set is indexed from 1 to its count. Rows for names no longer in the set are
		' not removed here.
		theNodeIO = ControlContext.Resolve(ACMSetName)
		theNodeNames = theNodeIO.value
		nn = theNodeNames.count
		For i = 1 To nn

			theName = theNodeNames(i)
			' Existing rows, node controls, cache entries and tree nodes are reused, so calling
			' this again adds only what is missing.
			If NodeTable.Rows.Contains(theName) Then
				theRow = NodeTable.Rows.Find(theName)
			Else
				' contains automatically adds a row - all rows are bound
				' so this is the trick to use
				If grdNodes.IsHandleCreated OrElse Not Utilities.IsMono Then grdNodes.CurrentRowIndex = NodeTable.Rows.Count
				theRow = NodeTable.NewRow()
				theRow.Item("Name") = theName
				NodeTable.Rows.Add(theRow)
			End If
			' Tests if theName node exists already
			If Nodes.Contains(theName) Then
				theNode = CType(Nodes.Item(theName), ATNodeControl)
			Else
				theNode = CreateSubControl(theName)
			End If
			' Ensure that the ACM Set holds the correct value
			If Not ACMSetCache.Contains(theName) Then
				ACMSetCache.Add(theName)
			End If
			' Tests if theName node exists already in the treeview
			theTreeNode = FindNamedTreeNode(theName)
			If theTreeNode Is Nothing Then
				theTreeNode = New TreeNode(theName)
				theTreeNode.NodeFont = Utils.NormalFont
				TreeNode.Nodes.Add(theTreeNode)
			End If
			theTreeNode.Tag = theNode
			theNode.TreeNode = theTreeNode

			'check if valid: from variable
			theNode.InitialiseFields()
			isValid = theNode.Valid
			If isValid Then
				theRow.Item("Status") = "Complete"
			Else
				theRow.Item("Status") = "Incomplete"
			End If
			' The node's validity is written back to the model only when it differs.
			' ParameterChanged is raised only outside stand-alone mode.
			If Not theNode.ACMValidAtt Is Nothing Then
				If ControlContext.Resolve(theNode.ACMValidAtt).value <> theNode.Valid Then
					ControlContext.Resolve(theNode.ACMValidAtt).value = theNode.Valid
					If Not Utilities.IsStandAlone Then
						ControlContext.RaiseParameterChanged(theNode.ACMValidAtt)
					End If
				End If
			End If
		Next
	End Sub
	''' <summary>
	''' When enabled, state drives Edit, Rename and Delete, and New is left alone. When disabled,
	''' state is ignored: New, Rename and Delete go off, and Edit keeps its state unless the list is
	''' empty, so existing nodes can still be opened.
	''' </summary>
	Public Overridable Sub EnableButtons(ByVal state As Boolean)
		If IsEnabled Then
			' The edit state allows us to hide the "bad" buttons depending on the status
			' of the activeX right.
			btnEdit.Enabled = state
			btnRename.Enabled = state
			btnDelete.Enabled = state
		Else
			btnNew.Enabled = False
			btnRename.Enabled = False
			btnDelete.Enabled = False
			If NodeTable.Rows.Count = 0 Then btnEdit.Enabled = False
		End If
	End Sub
#End Region

#Region "   Button Clicks"

	Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
		Dim theNewName As String
		'   The var will new name will be an empty string if cancelled, or the name
		'   entered - valid and unique - if OK
		If ACMSetName.Equals("InternalsSec") Then
			theNewName = Utils.GetNodeNameI("New " & TreeNode.Text & " Name", "", NodeTable)
		Else
			theNewName = Utilities.GetNodeName("New " & TreeNode.Text & " Name", "", NodeTable)
		End If
		If theNewName Is Nothing Then Exit Sub
		'   Need to add to the nodetable to initiate the changes to all components
		grdNodes.CurrentRowIndex = NodeTable.Rows.Count
		Dim theRow As DataRow = NodeTable.NewRow
		theRow.Item("Name") = theNewName
		NodeTable.Rows.Add(theRow)
		If NodeTable.Rows.Count > 0 Then
			' Enable buttons as a node exists
			EnableButtons(True)
		End If

		grdNodes.CurrentRowIndex = NodeTable.Rows.Count - 1

	End Sub

	Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
		' will need to find the node, and set it visible and select it (which will select
		' the tab as well.
		Dim theNodeName As String, theRowNo As Integer
		Dim theNodeControl As ATNodeControl
		Dim theNode As TreeNode = Nothing

		theRowNo = grdNodes.CurrentRowIndex
		theNodeName = NodeView.Item(theRowNo).Row.Item("Name")
		If Nodes.Contains(theNodeName) Then
			theNodeControl = CType(Nodes.Item(theNodeName), ATNodeControl)
			theNode = theNodeControl.TreeNode
		End If
		theNode.TreeView.SelectedNode = theNode
		theNode.TreeView.Focus()
	End Sub
	Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
		'   Will need to find the node (ui control) and tell it to rename itself.
		'   Also need to rename all references (in ACM sets) and the name of the
		'   node in the datatable
		Dim theRowNo As Integer, theRow As DataRow, theNodeName As String
		Dim theNewName As String, theNodeControl As ATNodeControl
		'   find the row the cursor is on
		'   can use the nodetable (datatable) syntax as long as I'm
		'   careful to maintain the mapping between it and the dataview
		theRowNo = grdNodes.CurrentRowIndex
		theRow = NodeView.Item(theRowNo).Row
		theNodeName = theRow.Item("Name")
		theNodeControl = CType(Nodes.Item(theNodeName), ATNodeControl)
		' the delay may mean the guiname points to a removed control (!) e.g. reactions
		'   apply to the name of the nodecontrol (!)
		'   The var will new name will be an empty string if cancelled, or the name
		'   entered - valid and unique - if OK - the rename all will handle both types
		If ACMSetName.Equals("InternalsSec") Then
			theNewName = Utils.GetNodeNameI("Rename " & TreeNode.Text, theNodeName, NodeTable)
		Else
			theNewName = Utilities.GetNodeName("Rename " & TreeNode.Text, theNodeName, NodeTable)
		End If
		' Nothing means cancelled, and an unchanged name is not written back. Writing the Name
		' column runs ColumnChanging, which checks the name and performs the rename.
		If theNewName IsNot Nothing Then
			If Not theNewName = theNodeName Then theRow.Item("Name") = theNewName
		End If
		'   This guarantees that the row change handler will be called
		'   protect yourself
	End Sub

	Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		Dim i As Integer, selList As New Collection, item As DataRow

		' need to add the selected rows to a collection to avoid infinite loops
		For i = 0 To NodeTable.Rows.Count - 1
			' Rows are collected first because deleting an added row removes it from the table
			' being walked. The view index matches the grid row because sorting is off in the
			' grid.
			If grdNodes.IsSelected(i) Then
				item = NodeView.Item(i).Row
				selList.Add(item, Nothing, Nothing, Nothing)
			End If
		Next
		'   This guarantees that the row deleting handler will be called
		'   protect against themselves
		For Each item In selList
			item.Delete()
		Next

	End Sub

#End Region

#Region "   DataTable Events"


	Private Sub mNodeTable_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mNodeTable.RowChanged
		'   Row change handles either an edit, or an add
		'   row deleting makes the "name"column read only
		'   The state of the row is available here.  If it is the addition of a row
		'   - and an acceptable one at that - then the component can be added
		Dim aNodeControl As ATNodeControl, theName As String
		Dim theTreeNode As TreeNode, theRow As DataRow, isValid As Boolean

		If isInitialising Then Exit Sub

		Select Case e.Action
			Case DataRowAction.Add

				' add a new component, once we are sure that the name is OK
				If Not RejectRow Then
					' Set required variables
					theRow = e.Row
					theName = CStr(theRow("Name"))
					' test if the entry on the column is blank - in which case delete the row
					' needs to do a commonsense trim of possible odd characters here
					If theName.Trim = "" Then
						' this row should be removed - easiest to flag the handler for removal
						RejectRow = True
						' A blank name is not turned into a node. The flag makes
						' CurrentCellChanged delete this row and makes RowDeleting skip the model
						' cleanup.
						Exit Sub
					End If
					'   Add the node control and anything else needed
					CreateNewNode(theRow)
					'   Add name to homemgrname list
					' This version - we're dealing with the names at this level
					aNodeControl = CreateSubControl(theName)
					theTreeNode = TreeNode.Nodes.Add(theName)
					theTreeNode.Tag = aNodeControl
					aNodeControl.TreeNode = theTreeNode

					isValid = FindNodeStatus(theName)
					aNodeControl.Valid = isValid
					If isValid Then
						theRow.Item("Status") = "Complete"
					Else
						theRow.Item("Status") = "Incomplete"
					End If
					aNodeControl.InitialiseFields()

					If TypeOf Me Is ctlOpStepManager Then Utils.FlagOpStepsDirty()
					If Not DoingCopy Then
						TreeNode.Expand()
						theTreeNode.TreeView.SelectedNode = theTreeNode
					End If
				End If

			Case DataRowAction.Delete, DataRowAction.Change, DataRowAction.Rollback
		End Select
	End Sub

	Private Sub mNodeTable_RowDeleting(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mNodeTable.RowDeleting

		If e.Action = DataRowAction.Delete Then
			If RejectRow Then
				RejectRow = False
				Exit Sub
			End If

			' Removes the node control, its tree node and its entry in the model set.
			ReallyDeleteNode(e.Row)
		End If
	End Sub

	Private Sub mNodeTable_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mNodeTable.RowDeleted
		If NodeTable.Rows.Count = 0 Then
			' When the last row goes, the buttons are switched off and the category's tree icons
			' change.
			EnableButtons(False)
			TreeNode.SelectedImageIndex = enumIcons.FolderOpen
			TreeNode.ImageIndex = enumIcons.FolderClosed
		End If
		Validate()
		If TypeOf Me Is ctlOpStepManager Then Utils.FlagOpStepsDirty()
	End Sub
	'   Is there any chance that an OK entry will trigger an immediate error
	'   when you try and continue from this point - on losing the focus?
	Private Sub mNodeTable_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles mNodeTable.ColumnChanging
		Dim oldName As String = String.Empty
		Dim oldcell As DataGridCell

		If isInitialising Then Exit Sub
		Select Case e.Column.ColumnName
			Case "Name"
				' Rename requests are dealt with in the ColumnChanged routine
				If Not IsEnabled Then
					Exit Sub
				End If
				' A row index below Rows.Count means an existing row is being renamed. Otherwise
				' the edit is on the grid's append row or on a row about to be added, which is why
				' callers move CurrentRowIndex to Rows.Count before adding. ColumnChanging runs
				' before the value is stored, so the model and the node are renamed while the row
				' still holds oldName.
				If grdNodes.CurrentCell.RowNumber < NodeTable.Rows.Count Then
					Try
						' DoingRename stays set across ReallyRename so that NodeAddedFromModel
						' ignores the temporary extra name in the model set.
						DoingRename = True
						e.Row.BeginEdit()
						oldcell = grdNodes.CurrentCell
						oldName = CStr(e.Row.Item("Name"))
						' A non-empty NewName also tells SetChangeHandler to keep ACMSetCache
						' until the rename pass is finished. It gives the rename handlers the name
						' to substitute.
						NewName = CStr(e.ProposedValue)
						'   test if the rename might succeed
						If ACMSetName.Equals("InternalsSec") Then
							Utilities.ValidNamePI(NewName)
						Else
							Utilities.ValidNameP(NewName)
						End If
						Utilities.NameUniqueP(NewName, oldName, NodeTable)
						'   rename the stuff
						ReallyRename(CStr(e.ProposedValue), oldName)
						e.Row.EndEdit()
						NewName = ""
						If TypeOf Me Is ctlOpStepManager Then Utils.FlagOpStepsDirty()
						DoingRename = False
						RejectRow = False
					Catch ex As BatchSepBadACMName
						DoingRename = False
						NewName = ""
						' Putting oldName back as ProposedValue makes the table store the old name
						' again. A name refused by the checks therefore leaves the row, the node
						' and the model unchanged.
						e.ProposedValue = oldName
						e.Row.CancelEdit()
						e.Row.EndEdit()
						grdNodes.CurrentCell = oldcell
						BSTop.Warn(ex.Message)
					Catch ex As BatchSepNonUniqueName
						DoingRename = False
						NewName = ""
						e.ProposedValue = oldName
						e.Row.CancelEdit()
						e.Row.EndEdit()
						grdNodes.CurrentCell = oldcell
						BSTop.Warn(ex.Message)
					End Try
				Else
					'   The adding of a row is done here to stop that refocussing of names
					'   easiest way to handle this is to go through the same name checks - 
					'   nice and early
					Try
						If ACMSetName.Equals("InternalsSec") Then
							Utilities.ValidNamePI(CStr(e.ProposedValue))
						Else
							Utilities.ValidNameP(CStr(e.ProposedValue))
						End If
						Utilities.NameUniqueP(CStr(e.ProposedValue), "", NodeTable)
						' RejectRow drives the cleanup of a refused new row. RowChanged skips node
						' creation, CurrentCellChanged deletes the last table row, and RowDeleting
						' clears the flag without calling ReallyDeleteNode, because no node or
						' model entry was made.
						RejectRow = False
					Catch ex As BatchSepBadACMName
						RejectRow = True
						BSTop.Warn(ex.Message)
						' Throwing from ColumnChanging stops the value from being stored, so a bad
						' or duplicate name never reaches the Name column.
						Throw New BatchSepApplicationException(ex.Message)
					Catch ex As BatchSepNonUniqueName
						RejectRow = True
						BSTop.Warn(ex.Message)
						Throw New BatchSepApplicationException(ex.Message)
					End Try
				End If
			Case "Active"
				' Putting the current value back as ProposedValue leaves Active unchanged while
				' the panel is disabled.
				If Not IsEnabled Then
					'   Want the values to go back
					e.ProposedValue = e.Row.Item("Active")
					BSTop.Warn("Change to Active state not allowed at this simulation time (> 0.0)")
				End If

		End Select

	End Sub
	Private Sub mNodeTable_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles mNodeTable.ColumnChanged
		'   needs to handle "active" (for charge, experiment, fitting), 
		'   runPosition (for opsteps)
		'   <If MyObject is updated>
		'       update in ACMset
		'       also need to update in the reaction model renames event
		If isInitialising Then Exit Sub

		Select Case e.Column.ColumnName
			Case "Name", "Status"
				' do nothing
			Case "Active"
				' Only an enabled panel pushes Active and Position to the nodes and marks the op
				' steps dirty.
				If IsEnabled Then
					ReallyFlagActive(e)
					Utils.FlagOpStepsDirty()
				End If
			Case "Position"
				If IsEnabled Then
					ReallySetRunPosition(e)
					Utils.FlagOpStepsDirty()
				End If

			Case Else
				' do nothing
		End Select
	End Sub
	''' <summary>
	''' Toggles the Active column's edit state, removes a refused new row, and revalidates the page.
	''' The refused row is taken to be the last row in the table.
	''' </summary>
	Private Sub grdNodes_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdNodes.CurrentCellChanged
		If Not IsEnabled Then Exit Sub
		' On the grid's append row, whose index is Rows.Count, the Active column is read-only. On
		' existing rows it can be edited.
		If NodeTable.Columns.Contains("Active") Then
			Dim theGrid As DataGrid = CType(sender, DataGrid)
			Dim theRow As Integer = theGrid.CurrentCell.RowNumber
			Dim theCol As Integer = theGrid.CurrentCell.ColumnNumber
			'State
			If theRow > NodeTable.Rows.Count - 1 Then
				theGrid.TableStyles(0).GridColumnStyles("Active").ReadOnly = True
			Else
				theGrid.TableStyles(0).GridColumnStyles("Active").ReadOnly = False
			End If
		End If
		'   Need to delete the last row if the row is being rejected
		If RejectRow Then NodeTable.Rows(NodeTable.Rows.Count - 1).Delete()
		If NodeTable.Rows.Count = 1 Then EnableButtons(True)
		Validate()

	End Sub

#End Region

#Region "   Validate and Valid-Changed"
	Private Sub ValidChangeHandler(ByVal sender As BatchSep.ctlABSForm)
		' if a node is not one the current list, add it
		Dim e As System.EventArgs = New System.EventArgs()
		Dim theNode As ATNodeControl, theRow As DataRow

		theNode = CType(sender, ATNodeControl)
		' No lookup is done while the table is empty.
		If NodeTable.Rows.Count = 0 Then Exit Sub
		theRow = NodeTable.Rows.Find(theNode.Index)
		If theNode.Valid Then
			theRow.Item("Status") = "Complete"
			theNode.TreeNode.ImageIndex = 0
			theNode.TreeNode.SelectedImageIndex = 0
			tabNodeManager_Validated(tabNodeManager, e)
		Else
			theRow.Item("Status") = "Incomplete"
			theNode.TreeNode.ImageIndex = 1
			theNode.TreeNode.SelectedImageIndex = 1
			' An incomplete node clears the manager's Valid only when it is active. An inactive
			' one just shows Incomplete.
			If theNode.Active Then Valid = False
		End If
	End Sub
	''' <summary>
	''' Variable names containing _OP( or _TIME( are ignored before any other test.
	''' </summary>
	Public Overrides Sub ACMValueChanged(ByVal var As String)
		'   This subroutine handles setting the lists

		'   Check what variable has changed - if one of the variables we are
		'interested in - react
		If var.ToUpper.Contains("_OP(") Or var.ToUpper.Contains("_TIME(") Then Exit Sub
		Select Case var
			Case ACMSetName
				'   Updating the node manager panels due to changes in the ACM Sets
				SetChangeHandler()
			Case "PressureHoldups", "NStage"
				If ACMSetName = "InternalsSec" Then
					Validate()
				End If
		End Select
		' Any variable with "Valid" in its name goes to HandleNodeValidChanges.
		If System.Text.RegularExpressions.Regex.IsMatch(var, "Valid") Then
			HandleNodeValidChanges(var)
		End If
	End Sub
	Public Overrides Function Validate() As Boolean
		'   Need to call to validate the children (subnodes) as well
		Dim theNode As ATNodeControl

		' Children are validated first so that the page status computed next reflects them.
		For Each theNode In Nodes.Values
			theNode.Validate()
		Next
		' dispatch may be heavy weight, as the node Validate might be enough
		tabNodeManager_Validated(Me, New EventArgs())
		Return Valid
	End Function
#End Region

#Region "   ACM Set and Reset Handlers"
	Friend Sub SetChangeHandler()
		' How do I know if a node has been added or deleted - or if it is a rename?
		' rows can be edited, added and deleted - when a row.delete is done event is raised
		' need a change from n to n+1 for an add
		Dim theVars As Object, aName As String
		Dim newList As New ArrayList

		theVars = ControlContext.Resolve(ACMSetName).value

		'   Rename operation adjusts the name in the model
		For Each aName In theVars
			newList.Add(aName)
		Next
		' Changes are classified only by count against the cached set: fewer names is a delete,
		' equal is a rename, more is an addition. Example: cache {A, B, C} with model {A, C} gives
		' a delete of B, and model {A, X, C} gives a rename. An add and a delete arriving in one
		' update read as a rename.
		Dim oldCount As Integer = ACMSetCache.Count
		If oldCount > newList.Count Then
			'	Deleting case
			AfterDeleteHandler(newList)
		ElseIf (oldCount = newList.Count) Then
			'   Renaming case - one node needs to change to the other
			AfterRenameHandler(newList)
			NewName = ""
		ElseIf oldCount < newList.Count Then
			'   applies only when there is an ACMSet update due to a node addition
			NodeAddedFromModel()
		End If

		' While a rename is in progress NewName is set, so the cache keeps the pre-rename names
		' that FindMissingName compares against. The equal-count pass clears NewName and the cache
		' is then replaced.
		If NewName = "" Then ACMSetCache = newList
	End Sub
	Friend Overridable Sub AfterRenameHandler(ByVal aList As ArrayList)
		Select Case ACMSetName
			Case "UserControllers"
				AfterControllerRename(aList)
			Case "ChargeStreams"
				AfterChargeStreamRename(aList)
			Case "OpSteps"
		End Select
	End Sub
	Friend Overridable Sub AfterDeleteHandler(ByVal aList As ArrayList)
		Select Case ACMSetName
			Case "UserControllers"
				AfterControllerDelete(aList)
			Case "ChargeStreams"
				AfterChargeStreamDelete(aList)
			Case "OpSteps"
		End Select
	End Sub

#End Region

#Region "   After Other Node Action"
	Private Sub AfterControllerRename(ByVal aList As ArrayList)
		Dim missingName As String = Utilities.FindMissingName(aList, ACMSetCache), oldName As String
		' A rename made in this panel has already rekeyed Nodes, so the old name is absent and no
		' row is removed.
		If Nodes.Contains(missingName) Then
			' oldname doesn't matter
			NodeTable.Rows.Remove(NodeTable.Rows.Find(missingName))
		End If
		Dim theOpSteps As Object = ControlContext.OpSteps.value, opStepList As String
		'   check the new control isn't deployed on an opstep that is active
		For Each opStepList In theOpSteps
			' List what variables need to be changed
			' opstepname.Setpoint.change(Setpoint)
			oldName = "OpStep(""" & opStepList & """)"
			' Example: op step "S1" gives OpStep("S1"), and its variable Setpoint gives
			' OpStep("S1").Change(Setpoint). Only entries whose loc is "Controller" and whose
			' Controller equals the missing name are repointed to NewName.
			Dim varList As Object = ControlContext.Resolve(oldName).Vars.value, val As String
			Dim changeVar As String
			For Each val In varList
				changeVar = oldName & ".Change(" & val & ")"
				If ControlContext.Resolve(changeVar).loc.value = "Controller" Then
					If ControlContext.Resolve(changeVar).Controller.value = missingName Then
						ControlContext.Resolve(changeVar).Controller.value = NewName
						' The step's page shows the new name too (as for other direct writes to a change).
						If Not Utilities.IsStandAlone Then BSTop.UserControls("Operating Steps").ACMValueChanged(changeVar & ".Controller")
					End If
				End If
			Next
		Next
		'   FINALLY don't go through the sub-nodes making sure that the controllers
		'   are hooked together via a signal - ie. DO IT BY HAND

	End Sub
	Private Sub AfterControllerDelete(ByVal aList As ArrayList)
		Dim missingName As String = Utilities.FindMissingName(aList, ACMSetCache)
		If Nodes.Contains(missingName) Then
			NodeTable.Rows.Remove(NodeTable.Rows.Find(missingName))
		End If
		Dim theOpSteps As Object = ControlContext.OpSteps.value, opStepList As String
		'   must cascade the impact to the opsteps
		'   If you've deleted a reaction model ... updates all experiments and fitting
		'   cases.  but doesn't need to check the validity of the op steps
		For Each opStepList In theOpSteps
			' List what variables need to be changed
			' opstepname.Setpoint.change(Setpoint)
			Dim oldName As String = "OpStep(""" & opStepList & """)"
			Dim varList As Object = ControlContext.Resolve(oldName).Vars.value, val As String
			Dim changeVar As String
			For Each val In varList
				changeVar = oldName & ".Change(" & val & ")"
				If ControlContext.Resolve(changeVar).loc.value = "Controller" Then
					If ControlContext.Resolve(changeVar).Controller.value = missingName Then
						' A reference to the deleted controller is cleared and that op step is
						' revalidated.
						ControlContext.Resolve(changeVar).Controller.value = ""
						Utils.ValidateNamedOpStep(opStepList)
					End If
				End If
			Next
		Next
	End Sub
	Private Sub AfterChargeStreamRename(ByVal aList As ArrayList)
		' Same situation for charge and recycle streams
		Dim missingName As String = Utilities.FindMissingName(aList, ACMSetCache), oldName As String
		If Nodes.Contains(missingName) Then
			' oldname doesn't matter
			NodeTable.Rows.Remove(NodeTable.Rows.Find(missingName))
		End If
		Dim theOpSteps As Object = ControlContext.OpSteps.value, opStepList As String
		' Update the opsteps (just easier to rename them too)
		For Each opStepList In theOpSteps
			' List what variables need to be changed
			' opstepname.Setpoint.change(Setpoint)
			oldName = "OpStep(""" & opStepList & """)"
			Dim varList As Object = ControlContext.Resolve(oldName).Vars.value, val As String
			Dim changeVar As String
			For Each val In varList
				changeVar = oldName & ".Change(" & val & ")"
				' charge stream blocks are a special case - set is charge but represents charge & recycle
				If ControlContext.Resolve(changeVar).loc.value = "Charge stream" Then
					If ControlContext.Resolve(changeVar).Charge.value = missingName Then
						ControlContext.Resolve(changeVar).Charge.value = NewName
					End If
				End If
			Next
		Next
	End Sub
	Private Sub AfterChargeStreamDelete(ByVal aList As ArrayList)
		' rename method handles the invalidation of the opsteps (loss of a valid charge stream)
		Dim missingName As String = Utilities.FindMissingName(aList, ACMSetCache)
		If Nodes.Contains(missingName) Then
			' oldname doesn't matter
			NodeTable.Rows.Remove(NodeTable.Rows.Find(missingName))
		End If
		Dim theOpSteps As Object = ControlContext.OpSteps.value, opStepList As String
		For Each opStepList In theOpSteps
			' List what variables need to be changed
			' opstepname.Setpoint.change(Setpoint)
			Dim oldName As String = "OpStep(""" & opStepList & """)"
			Dim varList As Object = ControlContext.Resolve(oldName).Vars.value, val As String
			Dim changeVar As String
			For Each val In varList
				changeVar = oldName & ".Change(" & val & ")"
				If ControlContext.Resolve(changeVar).loc.value = "Charge stream" Then
					If ControlContext.Resolve(changeVar).Charge.value = missingName Then
						ControlContext.Resolve(changeVar).Charge.value = ""
						Utils.ValidateNamedOpStep(opStepList)
					End If

				End If
			Next
		Next

	End Sub
	Friend Sub HandleNodeValidChanges(ByVal var As String)
		' Variables containing ValidPhases also pass the caller's "Valid" test and are ignored
		' here.
		If Regex.IsMatch(var, "ValidPhases") Then Exit Sub
		Dim nodeName As String, aNodeControl As ATNodeControl
		Dim theRow As DataRow, isValid As Boolean, setValid As Boolean

		' Takes the index of a validity variable (quoted, or a bare number for Internals), then the
		' run of word, "*" and "|" characters inside it. Example: ControllersValid("PID_1") gives
		' ("PID_1"), then PID_1; InternalsSecValid(2) gives (2), then 2.
		nodeName = Regex.Match(var, "\(""?.+""?\)").ToString
		isValid = ControlContext.Resolve(var).Value
		nodeName = Regex.Match(nodeName, "[\w*|\d*|_*]+").ToString

		aNodeControl = CType(Nodes.Item(nodeName), ATNodeControl)
		If aNodeControl Is Nothing Then Exit Sub
		aNodeControl.Validate()
		theRow = NodeTable.Rows.Find(nodeName)
		If theRow Is Nothing Then Exit Sub
		setValid = aNodeControl.Valid
		' The row status follows the model value read above.
		If isValid Then
			theRow.Item("Status") = "Complete"
		Else
			theRow.Item("Status") = "Incomplete"
		End If
	End Sub

#End Region

#Region "   Set tab colors and Validate message"

	Private Sub tabNodeManager_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabNodeManager.Validated
		ErrorMsg = ""
		tpgNodes_Validated(tpgNodes, e)
		BSTop.ShowHelp(ErrorMsg)
	End Sub
	Friend Overridable Sub tpgNodes_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpgNodes.Validated
		Dim mystatus As String, datarow As DataRow, newOne As Boolean = True


		For Each datarow In NodeTable.Rows
			mystatus = CStr(datarow.Item("Status"))
			' A blank status, the column default, counts as incomplete. With no rows the page is
			' valid.
			If mystatus = "Incomplete" Or mystatus = "" Then newOne = False
		Next
		Valid = newOne
		Dim thepage As TabPage = CType(sender, TabPage)
		Utilities.setValidIcon(thepage, newOne)
	End Sub
	Public Sub ValidateChild(ByVal name As String, ByVal state As Boolean)
		Dim datarow As DataRow
		For Each datarow In NodeTable.Rows
			If datarow.Item("Name") = name Then
				If state Then
					datarow.Item("Status") = "Complete"
				Else
					datarow.Item("Status") = "Incomplete"
				End If
			End If
		Next
		tabNodeManager_Validated(tabNodeManager, Nothing)
	End Sub
#End Region

#Region "   RowChanged and GuiColumnChanged Changes"
	Private Sub ReallyFlagActive(ByVal e As System.Data.DataColumnChangeEventArgs)
		'   Change the actual value in the ACM Object and the underlying data
		'   to the new value
		' An improvement would be to add a call to an "Active" method and
		' for the node to fail (!)
		Dim theNodeControl As ATNodeControl, theName As String
		'   Need to do the "is true" test as the varianttype is boolean
		'   so adding/subtracting numbers is a bad move (!)

		theName = CStr(e.Row.Item("Name"))
		If Nodes.Contains(theName) Then
			theNodeControl = CType(Nodes.Item(theName), ATNodeControl)
			theNodeControl.Active = CBool(e.ProposedValue)
		End If

		tabNodeManager_Validated(tabNodeManager, e)
	End Sub

	Private Sub ReallySetRunPosition(ByVal e As System.Data.DataColumnChangeEventArgs)
		'   Change the actual value in the ACM Object and the underlying data
		'   to the new value
		Dim theName As String

		theName = CStr(e.Row.Item("Name"))
		If Nodes.Contains(theName) Then
			' Position applies only to op step rows, whose controls are ctlOperatingSteps.
			CType(Nodes.Item(theName), ctlOperatingSteps).RunPosition = CInt(e.ProposedValue)
		End If
	End Sub

#End Region

#Region "   Really do the Action"
	Private Sub ReallyRename(ByVal newName As String, ByVal oldName As String)

		'   changes the name of the treeview node
		Dim theNode As ATNodeControl
		theNode = CType(Nodes.Item(oldName), ATNodeControl)

		' Should be possible to rename everything here.  All node specific
		'   ACM Sets are automatically updated.  All controllers on a specific
		'   opstep are changed 
		'   the only external changes that should be allowed are the validitychecks
		'   ontop
		'   it is simply "unloaded" and "reloaded" - which leaves it "invalid" which
		'   immediately hits subsequent actions (!)
		theNode.TreeNode.Text = newName
		'   Rename the node used as index
		Nodes.Remove(oldName)
		Nodes.Add(newName, theNode)

		' if the case is changed only, a the intermediate string is introduced
		'   bad programming practice
		If oldName.ToUpper = newName.ToUpper Then
			' Names that differ only in case go through an intermediate name, so each
			' ReallyRename2 pass adds a name that differs from the one it removes by more than
			' case. Example: "Feed" to "FEED" runs "Feed" to "Feed_1", then "Feed_1" to "FEED".
			' Only Nodes is checked for a free suffix, and Nodes is already keyed by newName here.
			' If "_1" to "_100" are all taken, "_100" is used.
			Dim temp As String = ""
			Dim i As Integer = 1

			Do While i <= 100
				temp = oldName & "_" & CStr(i)
				If Not Nodes.Contains(temp) Then Exit Do
				i = i + 1
			Loop
			'   For both renames here need to control the rename (deal with uniqueness).
			'   in some cases - probably should - the problem should be resubmitted to 
			'   the new validity check.
			'   There is an ACM test (getfreerxnt-op) for what variables are assigned
			'   to a free entry (e.g. "Experiment(ACMSetName Free entry)" returns
			'   "Experiment(1)".
			ReallyRename2(temp, oldName, theNode)
			ReallyRename2(newName, temp, theNode)
		Else
			ReallyRename2(newName, oldName, theNode)
		End If

		'INSTEAD OF MAKING ANY REQUIRED CHANGE TO ALL THE OPSTEPS -
		' JUST INVALIDATING THEM WITH A TICK ON THE REINIT 
		'only if not already dirty (ie. during data inital)
		If Not TypeOf Me Is ctlOpStepManager Then
			' Managers other than the op step manager mark the model for reinitialisation after a
			' rename.
			If Not ControlContext.ReInit.value Then ControlContext.ReInit.value = True
			' Just ticking the reinit box should achieve everything
		End If

	End Sub
	''' <summary>
	''' Renames one entry in the model set and the node itself. The set is copied and assigned back
	''' as a whole at each step.
	''' </summary>
	Private Sub ReallyRename2(ByVal newName As String, ByVal oldName As String, ByVal theNode As ATNodeControl)
		'   changes the name of the treenode - update the name of the node
		Dim theVars As Object, tempSet As Object, aName As String, theIO As Object
		theIO = ControlContext.Resolve(ACMSetName)
		theVars = theIO.value
		tempSet = ControlContext.newstringset
		For Each aName In theVars
			tempSet.addvalues(aName)
		Next
		' The new name goes in before the node renames itself, and the old name comes out only
		' afterwards. The set therefore briefly holds both names: its count rises by one, then
		' falls back. SetChangeHandler reads the first step as an addition, which
		' NodeAddedFromModel ignores while DoingRename is set, and the second as a rename.
		tempSet.addvalues(newName)
		' The grid is bound away from NodeView while the model set is rewritten, and it is rebound
		' at the end.
		grdNodes.SetDataBinding(DataSet, "Dummy")
		theIO.value = tempSet
		' do the rename (moving to OK places in the H/P tree
		theNode.Rename(newName)
		tempSet.removevalues(oldName)
		theIO.value = tempSet
		grdNodes.SetDataBinding(NodeView, "")
	End Sub

	Friend Overridable Sub ReallyDeleteNode(ByVal theRow As DataRow)
		Dim theName As String, theNode As ATNodeControl, theTreeNode As TreeNode

		' Specific to the component loaded
		' For most things the NodeTable is the variable THIS TIME

		theName = CStr(theRow.Item("Name"))

		' Existing nodes being removed happens during a node rename - somewhere
		' else... (being reused?)
		If Nodes.Contains(theName) Then
			theNode = CType(Nodes.Item(theName), ATNodeControl)
			' The node is taken out of Nodes and detached from the model events before Delete and
			' Dispose.
			Nodes.Remove(theName)
			theNode.ACMEvents = Nothing
			theNode.Delete()
			theNode.Dispose()
		End If
		theTreeNode = FindNamedTreeNode(theName)
		theTreeNode.Remove()

		' process the ACMSet  - the data - if the entry is there, then delete it
		' note: when system is in a clean state, all nodes exist
		'   what can prevent nodes from existing: applying cases, deleting during a rename (!!)
		' acmset is the model, Nodetable should be the screen
		Dim theString As Object, tempSet As Object, aName As String, theIO As Object
		Dim delete As Boolean = False
		theIO = ControlContext.Resolve(ACMSetName)
		theString = theIO.value
		tempSet = ControlContext.NewStringSet
		'   Clone the set so that changes can be made to it
		For Each aName In theString
			tempSet.addvalues(aName)
			If aName = theName Then delete = True
		Next
		' The model set is replaced by a modified copy, and only when it still held the name. A
		' name already gone from the model is removed from the screen only.
		If delete Then
			'  Modify the clone
			tempSet.removevalues(theName)
			'  Assign the updated clone to the collection 
			theIO.value = tempSet
		End If

		'INSTEAD OF MAKING ANY REQUIRED CHANGE TO ALL THE OPSTEPS -
		' JUST INVALIDATING THEM WITH A TICK ON THE REINIT 
		'only if not already dirty (ie. during data inital)
		If Not ControlContext.ReInit.value Then
			ControlContext.Reinit.value = True
		End If

	End Sub
#End Region

#Region "   Set up Help"
	Private Sub SetupHelp()
		' In this module because it is dependent on there knowing exactly
		' what (specific) node manager is being put on screen
		Select Case TreeNode.Text
			Case "Reaction Models"
				HelpProviderNodeManager.SetHelpKeyword(tabNodeManager, "99")
				HelpProviderNodeManager.SetHelpKeyword(tpgNodes, "99")
			Case "Experiments"
				HelpProviderNodeManager.SetHelpKeyword(tabNodeManager, "67")
				HelpProviderNodeManager.SetHelpKeyword(tpgNodes, "67")
			Case "Fitting Cases"
				HelpProviderNodeManager.SetHelpKeyword(tabNodeManager, "68")
				HelpProviderNodeManager.SetHelpKeyword(tpgNodes, "68")
			Case "Controllers"
				HelpProviderNodeManager.SetHelpKeyword(tabNodeManager, "66")
				HelpProviderNodeManager.SetHelpKeyword(tpgNodes, "66")
			Case "Material Addition", "Charge Streams"
				HelpProviderNodeManager.SetHelpKeyword(tabNodeManager, "78")
				HelpProviderNodeManager.SetHelpKeyword(tpgNodes, "78")
			Case "Recycle Streams"
			Case "Operating Steps"
				HelpProviderNodeManager.SetHelpKeyword(tabNodeManager, "69")
				HelpProviderNodeManager.SetHelpKeyword(tpgNodes, "69")
			Case "Internals"
				HelpProviderNodeManager.SetHelpKeyword(tabNodeManager, "102")
				HelpProviderNodeManager.SetHelpKeyword(tpgNodes, "102")
		End Select
		HelpProviderNodeManager.SetShowHelp(tabNodeManager, False)
		HelpProviderNodeManager.SetShowHelp(tpgNodes, False)
	End Sub
#End Region

#Region "   Create subs - charge with fixing them"
	'   The most unnewfangled way - plan is node specific subdisplays 
	'   Helped with DemoUICtls and the code there was really bad.  Second
	'   version is better.

	Friend Function CreateSubControl(ByVal theName As String) As ATNodeControl
		' Normally called from the handler that chooses to add a node object.  Is
		' also called on activeX permissions to add the node object.
		Dim sendNewControl As ATNodeControl = Nothing
		Dim theValidity As String = String.Empty

		'   create the specific node depending on TreeNode in the initial case
		'   from the typeName in the OnCreateSubError when starting from the
		'   generalised case
		Dim theAttributeName As String = ""
		' TreeNode.Text must be one of these captions. Any other leaves sendNewControl as Nothing
		' and the assignments below fail. Example for a controller named C1:
		' ControllersValid("C1"), and the route is ACMAttribute followed by ("C1"). Internals
		' names are used without quotes.
		Select Case TreeNode.Text
			Case "Reaction Models"
				sendNewControl = New ctlReactionModel(theName)
				theValidity = "ReactionModelsValid(""" & theName & """)"
				theAttributeName = ACMAttribute & "(""" & theName & """)"
			Case "Experiments"
				sendNewControl = New ctlExperiment(theName)
				theValidity = "ExperimentsValid(""" & theName & """)"
				theAttributeName = ACMAttribute & "(""" & theName & """)"
			Case "Fitting Cases"
				sendNewControl = New ctlFittingCase(theName)
				theValidity = "FittingCasesValid(""" & theName & """)"
				theAttributeName = ACMAttribute & "(""" & theName & """)"
			Case "Controllers"
				sendNewControl = New ctlController(theName)
				theValidity = "ControllersValid(""" & theName & """)"
				theAttributeName = ACMAttribute & "(""" & theName & """)"
			Case "Material Addition", "Charge Streams"
				sendNewControl = New ctlMaterialAddition(theName)
				theValidity = "ChargeStreamsValid(""" & theName & """)"
				theAttributeName = ACMAttribute & "(""" & theName & """)"
			Case "Recycle Streams"
				sendNewControl = New ctlMaterialAddition(theName)
				theValidity = "ChargeStreamsValid(""" & theName & """)"
				theAttributeName = ACMAttribute & "(""" & theName & """)"
			Case "Operating Steps"
				sendNewControl = New ctlOperatingSteps(theName, DataSet)
				theValidity = "OpStepsValid(""" & theName & """)"
				theAttributeName = ACMAttribute & "(""" & theName & """)"
			Case "Internals"
				sendNewControl = New ctlInternalSection(theName)
				theValidity = "InternalsSecValid(" & theName & ")"
				theAttributeName = ACMAttribute & "(" & theName & ")"
		End Select

		'   Changes the contents of the null node  - 
		'   what about when called - dynamically on loading the various cases
		sendNewControl.BSTop = BSTop
		sendNewControl.Utils = Utils
		If TreeNode.Text = "Reaction Models" Then
			' Reaction models get their own context from the flowsheet reactions and take their
			' route from that context's path.
			sendNewControl.ControlContext = BSTop.ControlContext.Application.Simulation.Flowsheet.Reactions.Resolve(theName)
			sendNewControl.Route = sendNewControl.ControlContext.GetPath()
		Else
			sendNewControl.ControlContext = ControlContext
			If theAttributeName = "" Then
				'do nothing
			Else : sendNewControl.Route = theAttributeName
			End If
		End If
		sendNewControl.ACMValidAtt = theValidity
		sendNewControl.ACMEvents = ACMEvents
		sendNewControl.DataSet = DataSet
		sendNewControl.ACMAttribute = ACMAttribute
		sendNewControl.imlImages.Images.Item(0) = sendNewControl.ErrProvider.Icon.ToBitmap
		' The control is added to Nodes and to the parent's controls, so the manager must already
		' have a parent.
		Nodes.Add(theName, sendNewControl)
		Me.Parent.Controls.Add(sendNewControl)
		sendNewControl.Dock = DockStyle.Fill

		' Status changes of the node come back through ValidChangeHandler.
		AddHandler sendNewControl.ValidChanged, AddressOf ValidChangeHandler
		Return sendNewControl

	End Function
	Friend Overridable Sub CreateNewNode(ByVal row As DataRow)
		'   To cope with reaction models, experiments, fitting cases - all of which
		'   use their ACMSet name to separate things
		'   Controller, charge stream, operating steps may have their own data handlers
		Dim theNewSet As Object, setCollection As Object, org As Object, aVal As String, newNodeName As String
		org = ControlContext.Resolve(ACMSetName)
		theNewSet = org.value
		setCollection = ControlContext.newstringset
		For Each aVal In theNewSet
			setCollection.addvalues(aVal)
		Next
		'   Get the updated node name - the cause of the change
		newNodeName = CStr(row.Item("Name"))
		' The set is copied, extended and assigned back as a whole. A reaction model is registered
		' through Utils before that assignment.
		setCollection.AddValues(newNodeName)
		'   For experiments and reaction models you also need to add the
		'   variables in the nodecollection
		grdNodes.SetDataBinding(DataSet, "Dummy")
		'   required so that Guinodecollection remains synchronised
		If TreeNode.Text = "Reaction Models" Then Utils.AddReactionModel(newNodeName)
		org.value = setCollection
		grdNodes.SetDataBinding(NodeView, "")

		If Not ControlContext.ReInit.value Then
			ControlContext.Reinit.value = True
		End If
	End Sub
	''' <summary>
	''' Categories not listed below return False.
	''' </summary>
	Private Function FindNodeStatus(ByVal nodeName As String) As Boolean
		Dim isValid As Boolean, valString As String

		' Define the validity check for the object

		Select Case TreeNode.Text
			Case "Controllers"
				valString = "ControllersValid(""" & nodeName & """)"
			Case "Charge Streams"
				valString = "ChargeStreamsValid(""" & nodeName & """)"
			Case "Operating Steps"
				valString = "OpStepsValid(""" & nodeName & """)"
			Case "Internals"
				valString = "InternalsSecValid(" & nodeName & ")"
			Case "Experiments"
				valString = "ExperimentsValid(""" & nodeName & """)"
			Case "Fitting Cases"
				valString = "FittingCasesValid(""" & nodeName & """)"
			Case Else
				Return isValid
		End Select
		isValid = ControlContext.Resolve(valString).value

		Return isValid
	End Function

	Friend Function FindNamedTreeNode(ByVal theName As String) As TreeNode
		Dim theNode As TreeNode
		For Each theNode In TreeNode.Nodes
			If theNode.Text = theName Then
				Return theNode
			End If
		Next
		Return Nothing
	End Function
	'   missing handlers
	Friend Overridable Sub NodeAddedFromModel()
		'   This happens when a node is added in the model
		'   It needs to check that the node wasn't handled already - unless
		'   they are really the same: renameall deals with whether any
		'   renames that may happen allow for the creation of a node with
		'   an existing name
		Dim theNodeIO As Object, theNodeNames As Object, nn As Integer, i As Integer
		Dim theName As String, theRow As DataRow, theNode As ATNodeControl
		Dim theTreeNode As TreeNode, theListItems As New Collection, isValid As Boolean

		theNodeIO = ControlContext.Resolve(ACMSetName)
		theNodeNames = theNodeIO.value
		' During a rename the model set briefly holds the new name as an extra entry, and that
		' entry must not become a separate node.
		If DoingRename Then Exit Sub
		nn = theNodeNames.count
		For i = 1 To nn
			theName = theNodeNames(i)
			' Missing names are collected first because the loop below adds rows to NodeTable.
			If Not NodeTable.Rows.Contains(theName) Then
				theListItems.Add(theName, Nothing, Nothing, Nothing)
			End If
		Next
		' This is just PopulateNodeTable - but for the list of those missing
		For Each theName In theListItems
			'   Need to turn on the controllerupdates to make sure that the lists 
			'   inside the subnodes are all synchronised- affects system components
			' (!!) when commented out.
			isInitialising = True
			' RowChanged and ColumnChanging return early while isInitialising is set. Adding the
			' row here therefore doesn't run CreateNewNode, which would append the name to the
			' model set a second time.
			If grdNodes.IsHandleCreated OrElse Not Utilities.IsMono Then grdNodes.CurrentRowIndex = NodeTable.Rows.Count
			theRow = NodeTable.NewRow()
			theRow.Item("Name") = theName
			NodeTable.Rows.Add(theRow)
			' Tests if theName node exists already
			If Nodes.Contains(theName) Then
				theNode = CType(Nodes.Item(theName), ATNodeControl)
			Else
				theNode = CreateSubControl(theName)
			End If
			' Ensure that the ACM Set holds the correct value
			If Not ACMSetCache.Contains(theName) Then
				ACMSetCache.Add(theName)
			End If
			' Tests if theName node exists already in the treeview
			theTreeNode = FindNamedTreeNode(theName)
			If theTreeNode Is Nothing Then
				theTreeNode = TreeNode.Nodes.Add(theName)
			End If
			theTreeNode.Tag = theNode
			theNode.TreeNode = theTreeNode

			'check if valid: from variable
			theNode.InitialiseFields()
			'init fields of node in gui (e.g for validChange)
			isValid = theNode.Valid
			If isValid Then
				theRow.Item("Status") = "Complete"
			Else
				theRow.Item("Status") = "Incomplete"
			End If
			If Not theNode.ACMValidAtt Is Nothing Then
				If ControlContext.Resolve(theNode.ACMValidAtt).value <> theNode.Valid Then
					ControlContext.Resolve(theNode.ACMValidAtt).value = theNode.Valid
					If Not Utilities.IsStandAlone Then ControlContext.RaiseParameterChanged(theNode.ACMValidAtt)
				End If
			End If
			isInitialising = False
		Next

	End Sub
#End Region

	' at present does nothing
	Private Sub grdNodes_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles grdNodes.Navigate
	End Sub

	Private Sub HH_tabNodeManager(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tabNodeManager.HelpRequested
		Utilities.callHTMLHelp(ControlContext, tabNodeManager, HelpProviderNodeManager)
	End Sub

	Private Sub HH_tpgNodes(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles tpgNodes.HelpRequested
		Utilities.callHTMLHelp(ControlContext, tpgNodes, HelpProviderNodeManager)
	End Sub
End Class
